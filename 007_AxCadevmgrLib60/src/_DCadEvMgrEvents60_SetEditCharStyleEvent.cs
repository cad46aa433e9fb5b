/*
 * Pairs a short flag bNot with a character-style string, and both are copied unchanged.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_SetEditCharStyleEvent {
    public short bNot;

    public string charStyle;

    public _DCadEvMgrEvents60_SetEditCharStyleEvent(short bNot, string charStyle) {
      this.bNot = bNot;
      this.charStyle = charStyle;
    }
  }
}

/*
 * Wraps one character-style string, stored by reference as given.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_SetCharStyleEvent {
    public string charStyle;
    
    public _DCadEvMgrEvents60_SetCharStyleEvent(string charStyle) {
      this.charStyle = charStyle;
    }
  }
}

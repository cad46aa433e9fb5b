/*
 * Holds the short bNot flag and a colour given as a string, not a number.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_SetEditColourEvent {
    public short bNot;

    public string colour;

    public _DCadEvMgrEvents60_SetEditColourEvent(short bNot, string colour) {
      this.bNot = bNot;
      this.colour = colour;
    }
  }
}

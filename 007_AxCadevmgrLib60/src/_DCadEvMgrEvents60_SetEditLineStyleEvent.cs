/*
 * Pairs the short bNot flag with a line-style string, both stored as passed.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_SetEditLineStyleEvent {
    public short bNot;
    
    public string lineStyle;
    
    public _DCadEvMgrEvents60_SetEditLineStyleEvent(short bNot, string lineStyle) {
      this.bNot = bNot;
      this.lineStyle = lineStyle;
    }
  }
}

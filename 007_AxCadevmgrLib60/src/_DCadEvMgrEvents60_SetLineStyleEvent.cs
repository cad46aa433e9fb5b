/*
 * Wraps a single line-style string, stored by reference with no checks.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_SetLineStyleEvent {
    public string lineStyle;
    
    public _DCadEvMgrEvents60_SetLineStyleEvent(string lineStyle) {
      this.lineStyle = lineStyle;
    }
  }
}

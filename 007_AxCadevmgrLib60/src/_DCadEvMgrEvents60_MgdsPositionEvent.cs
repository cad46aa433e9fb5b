/*
 * Stores two groups of four ints, the frm group and the cli group, each ordered left, top, right,
 * bottom.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_MgdsPositionEvent {
    public int frmLeft;
    
    public int frmTop;
    
    public int frmRight;
    
    public int frmBottom;
    
    public int cliLeft;
    
    public int cliTop;
    
    public int cliRight;
    
    public int cliBottom;
    
    /// <summary>
    /// Arguments are assigned by position, and all eight are int, so swapping the frm and cli
    /// groups at a call site still compiles without complaint.
    /// </summary>
    public _DCadEvMgrEvents60_MgdsPositionEvent(int frmLeft, int frmTop, int frmRight, int frmBottom, int cliLeft, int cliTop, int cliRight, int cliBottom) {
      this.frmLeft = frmLeft;
      this.frmTop = frmTop;
      this.frmRight = frmRight;
      this.frmBottom = frmBottom;
      this.cliLeft = cliLeft;
      this.cliTop = cliTop;
      this.cliRight = cliRight;
      this.cliBottom = cliBottom;
    }
  }
}

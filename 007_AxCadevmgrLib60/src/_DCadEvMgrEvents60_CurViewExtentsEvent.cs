/*
 * Stores four doubles for a view's left, top, right and bottom edges; no ordering is enforced, so
 * a vwLeft greater than vwRight is kept as given.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_CurViewExtentsEvent {
    public double vwLeft;
    
    public double vwTop;
    
    public double vwRight;
    
    public double vwBottom;
    
    public _DCadEvMgrEvents60_CurViewExtentsEvent(double vwLeft, double vwTop, double vwRight, double vwBottom) {
      this.vwLeft = vwLeft;
      this.vwTop = vwTop;
      this.vwRight = vwRight;
      this.vwBottom = vwBottom;
    }
  }
}

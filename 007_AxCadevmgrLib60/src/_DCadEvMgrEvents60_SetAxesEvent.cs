/*
 * Carries seven doubles: xO, yO and zO, then xR, yR and zR, then cadScale. The constructor does
 * not check cadScale, so a zero or negative scale is stored as passed.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_SetAxesEvent {
    public double xO;

    public double yO;

    public double zO;

    public double xR;

    public double yR;

    public double zR;

    public double cadScale;

    public _DCadEvMgrEvents60_SetAxesEvent(double xO, double yO, double zO, double xR, double yR, double zR, double cadScale) {
      this.xO = xO;
      this.yO = yO;
      this.zO = zO;
      this.xR = xR;
      this.yR = yR;
      this.zR = zR;
      this.cadScale = cadScale;
    }
  }
}

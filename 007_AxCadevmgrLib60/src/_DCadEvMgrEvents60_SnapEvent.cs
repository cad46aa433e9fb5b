/*
 * Stores an x, y, z position, a short snapCode and the layerLink, verLink and primLink ints, all
 * copied as passed.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_SnapEvent {
    public double x;
    
    public double y;
    
    public double z;
    
    public short snapCode;
    
    public int layerLink;
    
    public int verLink;
    
    public int primLink;
    
    /// <summary>
    /// Parameter order differs from _DCadEvMgrEvents60_CommandCallbackEvent: snapCode comes before
    /// the links here, so arguments cannot be passed across by position.
    /// </summary>
    public _DCadEvMgrEvents60_SnapEvent(double x, double y, double z, short snapCode, int layerLink, int verLink, int primLink) {
      this.x = x;
      this.y = y;
      this.z = z;
      this.snapCode = snapCode;
      this.layerLink = layerLink;
      this.verLink = verLink;
      this.primLink = primLink;
    }
  }
}

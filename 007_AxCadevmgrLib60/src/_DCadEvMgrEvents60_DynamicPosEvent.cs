/*
 * Stores an x, y, z position as doubles plus a short snapCode, each assigned unchanged to a public
 * field.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_DynamicPosEvent {
    public double x;
    
    public double y;
    
    public double z;
    
    public short snapCode;
    
    public _DCadEvMgrEvents60_DynamicPosEvent(double x, double y, double z, short snapCode) {
      this.x = x;
      this.y = y;
      this.z = z;
      this.snapCode = snapCode;
    }
  }
}

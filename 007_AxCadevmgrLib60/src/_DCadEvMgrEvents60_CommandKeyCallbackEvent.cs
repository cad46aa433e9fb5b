/*
 * Carries the same ten fields, in the same order and types, as
 * _DCadEvMgrEvents60_CommandCallbackEvent, and the constructor copies each argument straight into
 * its field.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_CommandKeyCallbackEvent {
    /// <summary>
    /// bTransparent is a short rather than a bool, so any short value is stored exactly as passed.
    /// </summary>
    public short bTransparent;
    
    public int commandId;
    
    public short cCode;
    
    public double xP;
    
    public double yP;
    
    public double zP;
    
    public int layerLink;
    
    public int verLink;
    
    public int primLink;
    
    public short snapCode;
    
    public _DCadEvMgrEvents60_CommandKeyCallbackEvent(short bTransparent, int commandId, short cCode, double xP, double yP, double zP, int layerLink, int verLink, int primLink, short snapCode) {
      this.bTransparent = bTransparent;
      this.commandId = commandId;
      this.cCode = cCode;
      this.xP = xP;
      this.yP = yP;
      this.zP = zP;
      this.layerLink = layerLink;
      this.verLink = verLink;
      this.primLink = primLink;
      this.snapCode = snapCode;
    }
  }
}

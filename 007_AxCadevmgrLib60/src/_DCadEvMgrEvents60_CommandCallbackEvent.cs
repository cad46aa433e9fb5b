#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_CommandCallbackEvent {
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
    
    /// <summary>
    /// Three arguments are doubles and the rest are short or int, so a caller holding an int for a
    /// short slot must cast it first.
    /// </summary>
    public _DCadEvMgrEvents60_CommandCallbackEvent(short bTransparent, int commandId, short cCode, double xP, double yP, double zP, int layerLink, int verLink, int primLink, short snapCode) {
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

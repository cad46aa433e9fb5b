/*
 * Holds ten values in the same order and types as _DCadEvMgrEvents60_CommandCallbackEvent, except
 * that the second field is named eventID instead of commandId.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_CustomMenuPopupEvent {
    public short bTransparent;
    
    public int eventID;
    
    public short cCode;
    
    public double xP;
    
    public double yP;
    
    public double zP;
    
    public int layerLink;
    
    public int verLink;
    
    public int primLink;
    
    public short snapCode;
    
    /// <summary>
    /// Each argument is copied directly into its field, and no coordinate, link or code is checked.
    /// </summary>
    public _DCadEvMgrEvents60_CustomMenuPopupEvent(short bTransparent, int eventID, short cCode, double xP, double yP, double zP, int layerLink, int verLink, int primLink, short snapCode) {
      this.bTransparent = bTransparent;
      this.eventID = eventID;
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

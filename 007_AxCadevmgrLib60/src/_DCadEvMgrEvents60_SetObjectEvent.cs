/*
 * Holds two ints, layerLink and verLink, copied as given into public fields.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_SetObjectEvent {
    public int layerLink;
    
    public int verLink;
    
    public _DCadEvMgrEvents60_SetObjectEvent(int layerLink, int verLink) {
      this.layerLink = layerLink;
      this.verLink = verLink;
    }
  }
}

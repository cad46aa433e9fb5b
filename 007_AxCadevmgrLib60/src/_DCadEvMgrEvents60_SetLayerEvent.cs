/*
 * Holds one int layerLink, stored unchanged.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_SetLayerEvent {
    public int layerLink;
    
    public _DCadEvMgrEvents60_SetLayerEvent(int layerLink) {
      this.layerLink = layerLink;
    }
  }
}

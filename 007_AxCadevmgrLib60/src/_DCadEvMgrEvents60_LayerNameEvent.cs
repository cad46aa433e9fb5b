/*
 * Pairs an int layerLink with a layerName string, both stored as given.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_LayerNameEvent {
    public int layerLink;
    
    public string layerName;
    
    public _DCadEvMgrEvents60_LayerNameEvent(int layerLink, string layerName) {
      this.layerLink = layerLink;
      this.layerName = layerName;
    }
  }
}

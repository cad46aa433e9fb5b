/*
 * Holds an int layerLink and a short status, copied unchanged with no range check.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_LayerOwnershipEvent {
    public int layerLink;
    
    public short status;
    
    public _DCadEvMgrEvents60_LayerOwnershipEvent(int layerLink, short status) {
      this.layerLink = layerLink;
      this.status = status;
    }
  }
}

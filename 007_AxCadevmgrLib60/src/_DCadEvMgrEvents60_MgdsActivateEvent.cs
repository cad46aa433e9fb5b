/*
 * Wraps one short named active; any short value is stored, not just 0 or 1.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_MgdsActivateEvent {
    public short active;
    
    public _DCadEvMgrEvents60_MgdsActivateEvent(short active) {
      this.active = active;
    }
  }
}

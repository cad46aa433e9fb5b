/*
 * Wraps one objectFilter string, kept exactly as the constructor receives it.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_SetEditObjectEvent {
    public string objectFilter;
    
    public _DCadEvMgrEvents60_SetEditObjectEvent(string objectFilter) {
      this.objectFilter = objectFilter;
    }
  }
}

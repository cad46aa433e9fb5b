/*
 * Wraps one view string, stored by reference with no null or empty check.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_CurViewChangeEvent {
    public string view;
    
    public _DCadEvMgrEvents60_CurViewChangeEvent(string view) {
      this.view = view;
    }
  }
}

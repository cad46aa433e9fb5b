/*
 * Holds a single view string, assigned unchanged by the constructor.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_CurViewCloseEvent {
    public string view;
    
    public _DCadEvMgrEvents60_CurViewCloseEvent(string view) {
      this.view = view;
    }
  }
}

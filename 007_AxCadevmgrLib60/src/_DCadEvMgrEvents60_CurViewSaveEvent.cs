/*
 * Holds one view string, copied as passed into a public field.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_CurViewSaveEvent {
    public string view;
    
    public _DCadEvMgrEvents60_CurViewSaveEvent(string view) {
      this.view = view;
    }
  }
}

/*
 * Wraps a single document string, which the constructor stores as given, null included.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_CurDocChangeEvent {
    public string document;
    
    public _DCadEvMgrEvents60_CurDocChangeEvent(string document) {
      this.document = document;
    }
  }
}

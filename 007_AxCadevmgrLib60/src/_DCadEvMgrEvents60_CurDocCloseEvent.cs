/*
 * Holds one document string, stored unchanged with no null or empty check.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_CurDocCloseEvent {
    public string document;
    
    public _DCadEvMgrEvents60_CurDocCloseEvent(string document) {
      this.document = document;
    }
  }
}

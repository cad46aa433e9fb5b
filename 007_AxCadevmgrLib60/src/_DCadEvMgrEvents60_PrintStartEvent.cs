/*
 * Holds two strings, a filename and a printer, each stored by reference without null checks.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_PrintStartEvent {
    public string filename;
    
    public string printer;
    
    public _DCadEvMgrEvents60_PrintStartEvent(string filename, string printer) {
      this.filename = filename;
      this.printer = printer;
    }
  }
}

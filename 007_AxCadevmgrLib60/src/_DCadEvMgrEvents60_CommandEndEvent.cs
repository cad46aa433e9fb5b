/*
 * Holds a short and an int, both copied unchanged by the constructor into public, writable fields.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_CommandEndEvent {
    public short bTransparent;
    
    public int commandId;
    
    public _DCadEvMgrEvents60_CommandEndEvent(short bTransparent, int commandId) {
      this.bTransparent = bTransparent;
      this.commandId = commandId;
    }
  }
}

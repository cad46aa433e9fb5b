/*
 * Pairs a short with an int commandId, copied as given into public fields, in the same shape as
 * _DCadEvMgrEvents60_CommandEndEvent.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_CommandStartEvent {
    public short bTransparent;
    
    public int commandId;
    
    public _DCadEvMgrEvents60_CommandStartEvent(short bTransparent, int commandId) {
      this.bTransparent = bTransparent;
      this.commandId = commandId;
    }
  }
}

/*
 * Holds a single short mode value, copied as passed.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_SelectionModeEvent {
    public short mode;
    
    public _DCadEvMgrEvents60_SelectionModeEvent(short mode) {
      this.mode = mode;
    }
  }
}

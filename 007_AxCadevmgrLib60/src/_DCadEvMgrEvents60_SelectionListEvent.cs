/*
 * Wraps one int itemCount; zero and negative values are stored unchanged.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_SelectionListEvent {
    public int itemCount;
    
    public _DCadEvMgrEvents60_SelectionListEvent(int itemCount) {
      this.itemCount = itemCount;
    }
  }
}

/*
 * Wraps a single int menuID, stored exactly as passed.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_CustomMenuEvent {
    public int menuID;
    
    public _DCadEvMgrEvents60_CustomMenuEvent(int menuID) {
      this.menuID = menuID;
    }
  }
}

/*
 * Carries three ints: eventID, userData and isChecked; isChecked is an int rather than a bool, so
 * any value is stored.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_CustomCommandEvent {
    public int eventID;
    
    public int userData;
    
    public int isChecked;
    
    public _DCadEvMgrEvents60_CustomCommandEvent(int eventID, int userData, int isChecked) {
      this.eventID = eventID;
      this.userData = userData;
      this.isChecked = isChecked;
    }
  }
}

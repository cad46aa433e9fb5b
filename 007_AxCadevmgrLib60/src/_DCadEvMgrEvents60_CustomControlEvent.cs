/*
 * Holds a text string, a list index and two ints for eventID and userData; the index is not
 * range-checked, so a negative value passes through.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_CustomControlEvent {
    public string text;
    
    public int listIndex;
    
    public int eventID;
    
    public int userData;
    
    public _DCadEvMgrEvents60_CustomControlEvent(string text, int listIndex, int eventID, int userData) {
      this.text = text;
      this.listIndex = listIndex;
      this.eventID = eventID;
      this.userData = userData;
    }
  }
}

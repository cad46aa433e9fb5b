/*
 * Holds three ints, phaseNum, phaseLink and phaseStatus, each copied unchanged; the status is a
 * plain int, not a checked set of values.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_CurPhaseLinkEvent {
    public int phaseNum;
    
    public int phaseLink;
    
    public int phaseStatus;
    
    public _DCadEvMgrEvents60_CurPhaseLinkEvent(int phaseNum, int phaseLink, int phaseStatus) {
      this.phaseNum = phaseNum;
      this.phaseLink = phaseLink;
      this.phaseStatus = phaseStatus;
    }
  }
}

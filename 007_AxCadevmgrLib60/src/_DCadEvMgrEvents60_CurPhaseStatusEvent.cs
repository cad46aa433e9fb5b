/*
 * Holds the phase number, the phase link and an int status, copied without checks into public
 * fields that remain writable.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_CurPhaseStatusEvent {
    public int phaseNum;
    
    public int phaseLink;
    
    public int status;
    
    public _DCadEvMgrEvents60_CurPhaseStatusEvent(int phaseNum, int phaseLink, int status) {
      this.phaseNum = phaseNum;
      this.phaseLink = phaseLink;
      this.status = status;
    }
  }
}

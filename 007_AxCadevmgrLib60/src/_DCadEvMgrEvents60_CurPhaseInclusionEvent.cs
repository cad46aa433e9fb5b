/*
 * Stores the phase number, the phase link and an inclusion string, and the string is kept by
 * reference, so a null passes through unchanged.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_CurPhaseInclusionEvent {
    public int phaseNum;
    
    public int phaseLink;
    
    public string inclusion;
    
    public _DCadEvMgrEvents60_CurPhaseInclusionEvent(int phaseNum, int phaseLink, string inclusion) {
      this.phaseNum = phaseNum;
      this.phaseLink = phaseLink;
      this.inclusion = inclusion;
    }
  }
}

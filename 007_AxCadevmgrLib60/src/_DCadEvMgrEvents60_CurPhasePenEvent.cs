/*
 * Stores the phase number, the phase link and an int pen value exactly as passed to the
 * constructor, in public fields.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_CurPhasePenEvent {
    public int phaseNum;
    
    public int phaseLink;
    
    public int pen;
    
    public _DCadEvMgrEvents60_CurPhasePenEvent(int phaseNum, int phaseLink, int pen) {
      this.phaseNum = phaseNum;
      this.phaseLink = phaseLink;
      this.pen = pen;
    }
  }
}

/*
 * Holds a phase number and link plus an int colour, each copied as passed, with no range enforced
 * on any value.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_CurPhaseColourEvent {
    public int phaseNum;
    
    public int phaseLink;
    
    public int colour;
    
    public _DCadEvMgrEvents60_CurPhaseColourEvent(int phaseNum, int phaseLink, int colour) {
      this.phaseNum = phaseNum;
      this.phaseLink = phaseLink;
      this.colour = colour;
    }
  }
}

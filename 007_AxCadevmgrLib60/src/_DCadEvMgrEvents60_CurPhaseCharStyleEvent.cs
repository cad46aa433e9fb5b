/*
 * Carries a phase number, a phase link and a character-style string, and the constructor copies
 * all three into public fields without validation.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_CurPhaseCharStyleEvent {
    public int phaseNum;
    
    public int phaseLink;
    
    public string charStyle;
    
    public _DCadEvMgrEvents60_CurPhaseCharStyleEvent(int phaseNum, int phaseLink, string charStyle) {
      this.phaseNum = phaseNum;
      this.phaseLink = phaseLink;
      this.charStyle = charStyle;
    }
  }
}

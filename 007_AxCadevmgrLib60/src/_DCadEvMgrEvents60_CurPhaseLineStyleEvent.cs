/*
 * Pairs the phase number and link with a line-style string, all assigned directly to public fields
 * that callers may overwrite later.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_CurPhaseLineStyleEvent {
    public int phaseNum;
    
    public int phaseLink;
    
    public string lineStyle;
    
    public _DCadEvMgrEvents60_CurPhaseLineStyleEvent(int phaseNum, int phaseLink, string lineStyle) {
      this.phaseNum = phaseNum;
      this.phaseLink = phaseLink;
      this.lineStyle = lineStyle;
    }
  }
}

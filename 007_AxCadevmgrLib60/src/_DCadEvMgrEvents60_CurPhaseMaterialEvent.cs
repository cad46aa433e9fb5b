/*
 * Carries the phase number, the phase link and a material string, stored as given, and nothing
 * checks that the number or link is valid.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_CurPhaseMaterialEvent {
    public int phaseNum;
    
    public int phaseLink;
    
    public string material;
    
    public _DCadEvMgrEvents60_CurPhaseMaterialEvent(int phaseNum, int phaseLink, string material) {
      this.phaseNum = phaseNum;
      this.phaseLink = phaseLink;
      this.material = material;
    }
  }
}

#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  /// <summary>
  /// Phase number and link travel together; nReserved is copied in and back like the others.
  /// </summary>
  public class _DCadEvMgrEvents60_CurPhaseEvent {
    public int phaseNum;
    
    public int phaseLink;
    
    public int nReserved;
    
    public _DCadEvMgrEvents60_CurPhaseEvent(int phaseNum, int phaseLink, int nReserved) {
      this.phaseNum = phaseNum;
      this.phaseLink = phaseLink;
      this.nReserved = nReserved;
    }
  }
}

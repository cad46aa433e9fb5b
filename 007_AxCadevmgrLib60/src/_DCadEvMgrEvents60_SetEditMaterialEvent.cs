/*
 * Holds the short bNot flag and a material string, assigned without validation.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_SetEditMaterialEvent {
    public short bNot;

    public string material;

    public _DCadEvMgrEvents60_SetEditMaterialEvent(short bNot, string material) {
      this.bNot = bNot;
      this.material = material;
    }
  }
}

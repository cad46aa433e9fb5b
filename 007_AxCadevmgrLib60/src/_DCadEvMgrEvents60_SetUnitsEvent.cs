/*
 * Pairs a units string with a short precision; precision is not range-checked, so a negative value
 * is kept.
 */
#pragma warning disable 1591

namespace AxCadevmgrLib60 {
  public class _DCadEvMgrEvents60_SetUnitsEvent {
    public string units;

    public short precision;

    public _DCadEvMgrEvents60_SetUnitsEvent(string units, short precision) {
      this.units = units;
      this.precision = precision;
    }
  }
}

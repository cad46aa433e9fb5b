namespace Dravarel.MGDS
{
  /// <summary>
  /// Represents the x,y,z axis used to carry out the reorientation
  /// </summary>
  public enum AxesRelative
  {
    /// <summary>
    /// ToSetAxes is zero, so it is this enum's default value.
    /// </summary>
    ToSetAxes = 0,
    ToCentreAxes = 1,
    ToNormalAxes = 2
  };
}

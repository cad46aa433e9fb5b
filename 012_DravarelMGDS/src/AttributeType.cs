namespace Dravarel.MGDS
{
  /// <summary>
  /// Represents the attribute type
  /// </summary>
  public enum AttributeType
  {
    /// <summary>
    /// Values start at zero, so default(AttributeType) is Text.
    /// </summary>
    Text    = 0,
    Words   = 1,
    DecDbl  = 2,
    DecSing = 3,
    Number  = 4
  };
}

namespace Dravarel.MGDS
{
  /// <summary>
  /// Represents the kind of file an alias refers to.
  /// </summary>
  public enum AliasName
  {
    /// <summary>
    /// These values cross to the native alias calls as ints, so the numbering must stay fixed.
    /// </summary>
    Layer     = 1,
    Window    = 2,
    Raster    = 3,
    Library   = 4,
    Reference = 5,
    Renderer  = 6
  };
}

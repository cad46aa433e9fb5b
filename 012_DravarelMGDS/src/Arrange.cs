namespace Dravarel.MGDS
{
  /// <summary>
  /// Represents the available styles for arranging windows within MicroGDS.
  /// </summary>
  /// <remarks>
  /// This enumeration is used when calling methods such as MG.WindowsArrange
  /// to determine how the available windows should be arranged within the 
  /// client area of the MicroGDS application.
  /// </remarks>
  public enum Arrange
  {
    /// <summary>
    /// Windows will be arranged in a cascading pattern.
    /// </summary>
    Cascade = 0,

    /// <summary>
    /// Windows will be tiled vertically.
    /// </summary>
    Tile = 1,

    /// <summary>
    /// Windows will be tiled vertically.
    /// </summary>
    TileVert = 1,

    /// <summary>
    /// Windows will be tiled horizontally.
    /// </summary>
    TileHoriz = 7,

    /// <summary>
    /// Window icons will be arranged.
    /// </summary>
    Icons = 2,

    /// <summary>
    /// Windows will be minimised.
    /// </summary>
    Minimise = 3,

    /// <summary>
    /// Windows will be maximised.
    /// </summary>
    Maximise = 4,

    /// <summary>
    /// Windows will be restored to their previous state.
    /// </summary>
    Restore = 5,
  }
}

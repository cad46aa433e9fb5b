namespace Dravarel.MGDS
{
  /// <summary>
  /// Represents the format to use when exporting binary interchange format.
  /// </summary>
  /// <remarks>
  /// This enumeration identifies the format of binary that will be 
  /// exported to operating system that will process the file.
  /// </remarks>
  public enum BifFormat
  {
    /// <summary>
    /// HP-UX 10.20 hp700/UX format
    /// </summary>
    HP = 0,

    /// <summary>
    /// Primos format
    /// </summary>
    Prime = 1,

    /// <summary>
    /// Ultrix format
    /// </summary>
    Ultrix = 2,

    /// <summary>
    /// VMS format
    /// </summary>
    VMS = 3,

    /// <summary>
    /// Windows Nt format
    /// </summary>
    NT = 4,
  };
}

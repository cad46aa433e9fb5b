namespace Dravarel.MGDS
{
  /// <summary>
  /// Represents the frequency at which MicroGDS should back up the current
  /// drawing.
  /// </summary>
  /// <remarks>
  /// This enumeration is used when calling methods such as MG.SetBackupMode
  /// to determine whether the MicroGDS application should write back up copies
  /// of the current drawing and, if so, how frequently they should be created.
  /// </remarks>
  public enum Backup
  {
    /// <summary>
    /// No back up copies of the drawing should ever be written.
    /// </summary>
    Never = 0,

    /// <summary>
    /// Write back up copies every minute.
    /// </summary>
    Every1 = 1,

    /// <summary>
    /// Write back up copies every 15 minutes.
    /// </summary>
    Every15 = 2,

    /// <summary>
    /// Write back up copies every 30 minutes.
    /// </summary>
    Every30 = 3,

    /// <summary>
    /// Write back up copies every 60 minutes.
    /// </summary>
    Every60 = 4
  }
}

namespace Dravarel.MGDS
{
  /// <summary>
  /// The engine's integer truth values, as its calls return them.
  /// </summary>
  public enum BOOL
  {
    FALSE = 0,
    TRUE = 1,
    ERROR = -1
  }
}

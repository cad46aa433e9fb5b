namespace Dravarel.MGDS
{
  /// <summary>
  /// The axes handedness
  /// </summary>
  public enum AxesHand
  {
    /// <summary>
    /// Right and Left are +1 and -1. Zero, the default value, is NoNormalization.
    /// </summary>
    Right = 1,
    Left = -1,
    NoNormalization = 0
  };
}

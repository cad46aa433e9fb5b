namespace Dravarel.MGDS
{
  /// <summary>
  /// Represents a requested window button visibility
  /// </summary>
  [System.Flags]
  public enum ButtonVis
  {
    /// <summary>
    /// No buttons are made visible
    /// </summary>
    None = 0x00,

    /// <summary>
    /// Wnd2D button bar buttons are visible
    /// </summary>
    Wnd2D = 0x01,

    /// <summary>
    /// Wnd3D button bar buttons are visible
    /// </summary>
    Wnd3D = 0x02,

    /// <summary>
    /// Nav2D button bar buttons are visible
    /// </summary>
    Nav2D = 0x04,

    /// <summary>
    /// Nav3D button bar buttons are visible
    /// </summary>
    Nav3D = 0x08
  };
}

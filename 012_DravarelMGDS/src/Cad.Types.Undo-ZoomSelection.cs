using System;
using System.Text;
using System.Windows.Forms;
using System.Runtime.InteropServices;

namespace Dravarel.MGDS
{
  public partial class Cad
  {
    #region Types

    /// <summary>
    /// A structure that represents a floating point position.
    /// </summary>
    /// <remarks>
    /// <para>
    /// All value types (such as <b>Vector</b>) are completely
    /// self-initializing as soon as they are <i>instantiated</i>
    /// (i.e., declared). Their fields (or member variables) are
    /// automatically <i>zeroed</i> when the declaration is
    /// encountered, removing the need for Microsoft's
    /// <b>ZeroMemory</b> or <b>memset</b> API functions.
    /// </para><para>
    /// Since our named type <b>Vector</b> is a <i>value type</i>
    /// (like a <i>structure</i>) and not a <i>reference type</i>
    /// (like a <i>class</i>), it automatically boxes to and from a
    /// <i>System.ValueType</i> whenever it is necessary to do so;
    /// for example, when passing a <i>value type</i> to a method
    /// expecting a <i>reference type</i>.
    /// </para>
    /// </remarks>
    ///
    [StructLayout(LayoutKind.Sequential)]
    [Serializable]
    public struct Vector
    {
      ///<summary>x Coordinate</summary>
      public double x;

      ///<summary>y Coordinate</summary>
      public double y;

      ///<summary>z Coordinate, or 0.0 for 2d points.</summary>
      public double z;

      /// <summary>
      /// Return in the custom format "x/y/z".
      /// </summary>
      public override string ToString()
      {
        // Slashes separate the components so the output does not clash with the culture list
        // separator that the other types use between values.
        return (string.Format("{0}/{1}/{2}", x, y, z));
      }

      /// <summary>
      /// Create a new <b>Vector</b> initialized to (<b><i>xCoord</i></b>,
      /// <b><i>yCoord</i></b>, <b><i>zCoord</i></b>).
      /// </summary>
      ///
      public Vector(double xCoord, double yCoord, double zCoord)
      {
        x = xCoord;
        y = yCoord;
        z = zCoord;
      }
    }

    /// <summary>
    /// A structure representing a floating point extent in the current
    /// working plane.
    /// </summary>
    ///
    [StructLayout(LayoutKind.Sequential)]
    [Serializable]
    public struct DblExtent
    {
      ///<summary>Minimum x coordinate in the current working plane.</summary>
      public double x1;

      ///<summary>Minimum y coordinate in the current working plane.</summary>
      public double y1;

      ///<summary>Maximum x coordinate in the current working plane.</summary>
      public double x2;

      ///<summary>Maximum y coordinate in the current working plane.</summary>
      public double y2;

      /// <summary>
      /// Return in the custom format "[x1/y1<i>list_separator</i>x2/y2]"
      /// using the current culture's <i>List Separator</i>.
      /// </summary>
      public override string ToString()
      {
        // Format index 4 is the culture list separator, so with a comma separator an extent from
        // (0,0) to (10,5) prints as "[0/0,10/5]"; the output differs between cultures and is not
        // meant to be parsed.
        return (string.Format("[{0}/{1}{4}{2}/{3}]", x1, y1, x2,
            y2, System.Globalization.CultureInfo.CurrentCulture.TextInfo.ListSeparator));
      }

      /// <summary>
      /// Create a new instance and initialize it to (<b><i>ax</i></b>,
      /// <b><i>ay</i></b>), (<b><i>bx</i></b>,<b><i>by</i></b>).
      /// </summary>
      ///
      public DblExtent(double ax, double ay, double bx, double by)
      {
        x1 = ax;
        y1 = ay;
        x2 = bx;
        y2 = by;
      }
    }

    /// <summary>
    /// A structure representing a pair of IDs for a drawing object: a
    /// logical ID and a variable ID.
    /// </summary>
    ///
    [StructLayout(LayoutKind.Sequential)]
    [Serializable]
    public struct ObjPair
    {
      ///<summary>a logical ID.</summary>
      public int llink;

      ///<summary>a variable ID.</summary>
      public int vlink;

      /// <summary>
      /// Return in the custom format "(a<i>list_separator</i>b)"
      /// using the current culture's <i>List Separator</i>.
      /// </summary>
      public override string ToString()
      {
        // With a comma list separator, llink 3 and vlink 7 print as "(3,7)".
        return (string.Format("({0}{2}{1})", llink, vlink,
            System.Globalization.CultureInfo.CurrentCulture.TextInfo.ListSeparator));
      }

      /// <summary>
      /// Create a new instance and initialize it to the given
      /// <i>logical</i> and <i>variable</i> IDs.
      /// </summary>
      ///
      public ObjPair(int ll, int vl)
      {
        llink = ll;
        vlink = vl;
      }
    }

    /// <summary>
    /// A structure representing a logical drawing object, a variable
    /// drawing object, and a primitive index.
    /// </summary>
    ///
    [StructLayout(LayoutKind.Sequential)]
    [Serializable]
    public struct PriTriple
    {
      ///<summary>Logical ID of the logical drawing object.</summary>
      public int llink;
      
      ///<summary>Variable ID of the variable drawing object.</summary>
      public int vlink;
      
      ///<summary>Primitive index of the drawing object's path geometry
      /// primitive.
      /// </summary>
      public int plink;

      /// <summary>
      /// Return in the custom format "(a<i>list_separator</i>b<i>
      /// list_separator</i>c)" using the current culture's
      /// <i>List Separator</i>.
      /// </summary>
      public override string ToString()
      {
        // Index 3 is the list separator used twice, so (3,7,2) prints as "(3,7,2)" with a comma
        // separator.
        return (string.Format("({0}{3}{1}{3}{2})", llink, vlink, plink,
            System.Globalization.CultureInfo.CurrentCulture.TextInfo.ListSeparator));
      }

      /// <summary>
      /// Create a new instance and initialize it as (<b><i>ll</i></b>,
      /// <b><i>vl</i></b>, <b><i>pl</i></b>).
      /// </summary>
      ///
      public PriTriple(int ll, int vl, int pl)
      {
        llink = ll;
        vlink = vl;
        plink = pl;
      }
    }

    /// <summary>
    /// A structure representing the Axes.
    /// </summary>
    ///
    [StructLayout(LayoutKind.Sequential)]
    [Serializable]
    public struct Axes
    {
      /// <summary>
      /// Vertex coordinates of the origin.
      /// </summary>
      public Vector origin;

      /// <summary>
      /// Vertex coordinates of the X unit point.
      /// </summary>
      public Vector xAxis;

      /// <summary>
      /// Vertex coordinates of the Y unit point.
      /// </summary>
      public Vector yAxis;

      /// <summary>
      /// Vertex coordinates of the Z unit point.
      /// </summary>
      public Vector zAxis;

      /// <summary>
      /// Scale of the axes.
      /// </summary>
      public double axesScale;

      /// <summary>
      /// Handedness of the axes.
      /// </summary>
      public AxesHand handedness;

      /// <summary>
      /// Convert the coordinates of the structure to a string.
      /// </summary>
      ///
      public override string ToString()
      {
        // Index 6 separates only the three axis vectors; origin, scale and handedness are
        // separated by spaces, each vector printing as "x/y/z".
        return (string.Format("[{0} {1}{6}{2}{6}{3} {4} {5}]", origin, xAxis,
            yAxis, zAxis, axesScale, handedness,
            System.Globalization.CultureInfo.CurrentCulture.TextInfo.ListSeparator));
      }

      /// <summary>
      /// Create a new instance and initialize it.
      /// </summary>
      ///
      public Axes(Vector originPoint, Vector xDirection, Vector yDirection,
          Vector zDirection, double scaling, AxesHand handness)
      {
        origin = originPoint;
        xAxis = xDirection;
        yAxis = yDirection;
        zAxis = zDirection;
        axesScale = scaling;
        handedness = handness;
      }
    }

    /// <summary>
    /// A structure for a reference to a drawing geometry primitive.
    /// </summary>
    ///
    [StructLayout(LayoutKind.Sequential)]
    [Serializable]
    public struct Hit
    {
      /// <summary>
      /// Position on the primitive.
      /// </summary>
      public Vector Position;

      /// <summary>
      /// Geometric type of the hit.
      /// </summary>
      public HitGeometry Geometry;

      /// <summary>
      /// Indices of the drawing object and the primitive.
      /// </summary>
      public PriTriple Links;

      /// <summary>
      /// Scalar meaning depends on the geometry type.
      /// </summary>
      public int SubPrimitive;

      /// <summary>
      /// Convert the coordinates of the structure to a string.
      /// </summary>
      ///
      public override string ToString()
      {
        // Index 0 is the separator placed between the four fields, so the arguments start at index
        // 1 for Position.
        return (String.Format("{1}{0}{2}{0}{3}{0}{4}",
            System.Globalization.CultureInfo.CurrentCulture.TextInfo.ListSeparator,
            Position, Geometry, Links, SubPrimitive));
      }
    }

    /// <summary>
    /// An exception type thrown when MGDS Link for .NET encounters an error.
    /// </summary>
    public class CadException : ApiException
    {
      /// <summary>
      /// Only code inside this assembly can create the exception, so callers receive it but cannot
      /// construct one themselves.
      /// </summary>
      internal CadException(string msg, string fn, int[] elist)
        : base(msg, fn, elist)
      {
      }
    }

    #endregion

    // Internal use only. Contains methods for checking return codes as
    // DialogResult type.
    //
    internal class FN
    {
      /// <summary>
      /// Convert a dialog <i>return value</i> (-1 to -7) to a
      /// <b>DialogResult</b>. Any other value is reported through
      /// ApiErrorException and yields <b>DialogResult.Ignore</b>.
      /// </summary>
      ///
      public static System.Windows.Forms.DialogResult DialogResult(int rv,
          string cadName)
      {
        // Native dialog results are the negated DialogResult-style codes -1 to -7; for example -6
        // maps to Yes and -2 to Cancel.
        switch (rv)
        {
          case -1: return System.Windows.Forms.DialogResult.OK;
          case -2: return System.Windows.Forms.DialogResult.Cancel;
          case -3: return System.Windows.Forms.DialogResult.Abort;
          case -4: return System.Windows.Forms.DialogResult.Retry;
          case -5: return System.Windows.Forms.DialogResult.Ignore;
          case -6: return System.Windows.Forms.DialogResult.Yes;
          case -7: return System.Windows.Forms.DialogResult.No;
          // Any value outside -1 to -7 is reported with error code 215; if that call returns
          // instead of throwing, Ignore is the fallback result.
          default: ApiErrorException(cadName, IsiMessage.IDS_ISI_CADLINK_APP_ERROR);
            return System.Windows.Forms.DialogResult.Ignore;
        }
      }
    }

    #region Public Methods

    /// <summary>
    /// Undo the last entity operation.
    /// </summary>
    ///
    public static void Undo()
    {
      int rv;

      // Errors are cleared before every native call so that a failure reported afterwards belongs
      // to this call and not to an earlier one; every wrapper below keeps this order.
      MCad.CadClearErrors();
      rv = MCad.CadUndo();
      // The native functions return zero on failure, and any nonzero value is taken as success.
      if (rv == 0)
        ApiErrorException("Cad.Undo");
    }

    /// <summary>
    /// Disable undo operations until a call to <b>Cad.UndoEnable</b>.
    /// </summary>
    ///
    public static void UndoDisable()
    {
      int rv;

      MCad.CadClearErrors();
      rv = MCad.CadUndoDisable();
      if (rv == 0)
        ApiErrorException("Cad.UndoDisable");
    }

    /// <summary>
    /// Enable undo operations.
    /// </summary>
    ///
    public static void UndoEnable()
    {
      int rv;

      MCad.CadClearErrors();
      rv = MCad.CadUndoEnable();
      if (rv == 0)
        ApiErrorException("Cad.UndoEnable");
    }

    /// <summary>
    /// Mark an undo point.
    /// </summary>
    ///
    public static void UndoSetMarker()
    {
      int rv;

      MCad.CadClearErrors();
      rv = MCad.CadUndoSetMarker();
      if (rv == 0)
        ApiErrorException("Cad.UndoSetMarker");
    }

    /// <summary>
    /// Clear the cached entity table.
    /// </summary>
    ///
    public static void UnloadEntityTable()
    {
      int rv;

      MCad.CadClearErrors();
      rv = MCad.CadUnloadEntityTable();
      if (rv == 0)
        ApiErrorException("Cad.UnloadEntityTable");
    }

    /// <summary>
    /// Clear the cached style table.
    /// </summary>
    ///
    public static void UnloadStyleTable()
    {
      int rv;

      MCad.CadClearErrors();
      rv = MCad.CadUnloadStyleTable();
      if (rv == 0)
        ApiErrorException("Cad.UnloadStyleTable");
    }

    /// <summary>
    /// Add a vertex to the selected element.
    /// </summary>
    ///
    public static void VertexAdd(int whereAdd, Vector pos, bool redraw)
    {
      int rv;

      MCad.CadClearErrors();
      // The position is passed by reference because the native signature takes a pointer; pos is
      // the method's own copy, so the caller's Vector is not changed through this call.
      rv = MCad.CadVertexAdd(whereAdd, ref pos, redraw);
      if (rv == 0)
        ApiErrorException("Cad.VertexAdd");
    }

    /// <summary>
    /// Delete a vertex from the selected element.
    /// </summary>
    ///
    public static void VertexDelete(int vertex, bool redraw)
    {
      int rv;

      MCad.CadClearErrors();
      rv = MCad.CadVertexDelete(vertex, redraw);
      if (rv == 0)
        ApiErrorException("Cad.VertexDelete");
    }

    /// <summary>
    /// Move a specific vertex to a new location.
    /// </summary>
    ///
    public static void VertexMove(int vertex, Vector pos, bool redraw)
    {
      int rv;

      MCad.CadClearErrors();
      // Same by-reference passing as in VertexAdd; the caller's argument is a copy and is left
      // untouched.
      rv = MCad.CadVertexMove(vertex, ref pos, redraw);
      if (rv == 0)
        ApiErrorException("Cad.VertexMove");
    }

    /// <summary>
    /// Arrange the CAD windows using the given arrangement.
    /// </summary>
    ///
    public static void WindowArrange(Arrange arrangement)
    {
      int rv;

      MCad.CadClearErrors();
      rv = MCad.CadWindowArrange(arrangement);
      if (rv == 0)
        ApiErrorException("Cad.WindowArrange");
    }

    /// <summary>
    /// Redraw a rectangular area of the window.
    /// </summary>
    ///
    public static void WindowRedraw(double left, double top, double right,
        double bottom)
    {
      int rv;

      MCad.CadClearErrors();
      rv = MCad.CadWindowRedraw(left, top, right, bottom);
      if (rv == 0)
        ApiErrorException("Cad.WindowRedraw");
    }

    /// <summary>
    /// Entry point for the wide-character variant; the StringBuilder is filled in place by the
    /// native call, so its capacity must be at least the length passed as wndname_max.
    /// </summary>
    [DllImport("mgdslink10.dll", EntryPoint = "CadWndNextWF")]
    private static extern int CadWndNextWF(
        [MarshalAs(UnmanagedType.LPWStr)] StringBuilder wndname_sb, int wndname_max);

    /// <summary>
    /// Get the name of the next window. This must be called after calling
    /// <b>WndScanStart()</b> to get the first window.
    /// </summary>
    ///
    public static bool WndNext(out string wndname)
    {
      StringBuilder wndname_sb = new StringBuilder(1281);
      int rv;
      
      MCad.CadClearErrors();
      // Capacity is passed as the buffer limit so the native side never writes past the 1281
      // characters allocated above; changing the size here needs no other edit because Capacity
      // tracks it.
      rv = CadWndNextWF(wndname_sb, wndname_sb.Capacity);
      if (rv == 0)
        ApiErrorExceptionIfAny("Cad.WndNext");
      // On a zero return the buffer may still be empty; callers should test the return value
      // before using the name.
      wndname = wndname_sb.ToString();
      // A zero return is the normal end of the enumeration, not only a failure, which is why only
      // pending errors are raised above and false is returned to stop the caller's loop.
      return rv != 0;
    }

    [DllImport("mgdslink10.dll", EntryPoint = "CadWndScanStartWF")]
    private static extern int CadWndScanStartWF([MarshalAs(UnmanagedType.LPWStr)]
        string wildName, [MarshalAs(UnmanagedType.LPWStr)]
        StringBuilder wndname_sb, int wndname_max);

    /// <summary>
    /// Start enumerating the names of the windows that match
    /// <b><i>wildName</i></b>, returning the first one.
    /// </summary>
    ///
    public static bool WndScanStart(string wildName, out string wndname)
    {
      StringBuilder wndname_sb = new StringBuilder(1281);
      int rv;

      MCad.CadClearErrors();
      // The pattern and the output buffer are both marshalled as wide strings; the native side
      // receives the buffer length in characters, not bytes.
      rv = CadWndScanStartWF(wildName, wndname_sb, wndname_sb.Capacity);
      if (rv == 0)
        ApiErrorExceptionIfAny("Cad.WndScanStart");
      wndname = wndname_sb.ToString();
      // False means no window matched, in which case the caller should not go on to call WndNext.
      return rv != 0;
    }

    /// <summary>
    /// Zoom the view to display the given area with the given padding.
    /// </summary>
    ///
    public static void ZoomArea(double left, double top, double right,
        double bottom, int padding)
    {
      int rv;

      MCad.CadClearErrors();
      rv = MCad.CadZoomArea(left, top, right, bottom, padding);
      if (rv == 0)
        ApiErrorException("Cad.ZoomArea");
    }

    /// <summary>
    /// Zoom the view to display the extents of the drawing.
    /// </summary>
    ///
    public static void ZoomExtents()
    {
      int rv;

      MCad.CadClearErrors();
      rv = MCad.CadZoomExtents();
      if (rv == 0)
        ApiErrorException("Cad.ZoomExtents");
    }

    /// <summary>
    /// Zoom the view to display the current selection.
    /// </summary>
    ///
    public static void ZoomSelection()
    {
      int rv;

      MCad.CadClearErrors();
      rv = MCad.CadZoomSelection();
      if (rv == 0)
        ApiErrorException("Cad.ZoomSelection");
    }

    /// <summary>
    /// Update the view thumbnail image.
    /// </summary>
    ///
    public static void UpdateViewThumbnail()
    {
      int rv;

      MCad.CadClearErrors();
      rv = MCad.CadUpdateViewThumbnail();
      if (rv == 0)
        ApiErrorException("Cad.UpdateViewThumbnail");
    }

    /// <summary>
    /// Set the screen update mode.
    /// </summary>
    ///
    public static void ScreenUpdateMode(ScreenUpdate updateMode)
    {
      int rv;

      MCad.CadClearErrors();
      rv = MCad.CadScreenUpdateMode(updateMode);
      if (rv == 0)
        ApiErrorException("Cad.ScreenUpdateMode");
    }

    #endregion
  }
}

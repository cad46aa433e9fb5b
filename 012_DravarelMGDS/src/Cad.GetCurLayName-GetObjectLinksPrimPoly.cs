/*
 * Wraps a long run of native CAD queries as static methods of the partial Cad class. Each method
 * reads one property of the current layer, object, primitive, phase or projection, a face loop,
 * the selection or styles, or counts and lists objects by wildcard and scan region. Every method
 * clears errors with MCad.CadClearErrors, makes a single native call, compares the result with a
 * failure value and on failure passes the string "Cad." plus its own name to ApiErrorException,
 * ApiErrorExceptionIfAny or, for short arrays, ApiArraySizeError. Text comes back through
 * StringBuilder buffers whose Capacity is passed as the size limit, and array results come back
 * through arrays pinned with fixed after a length check. The methods share no fields, so they can
 * be called in any order.
 */
using System;
using System.Text;

namespace Dravarel.MGDS
{
  public partial class Cad
  {

    /// <summary>
    /// Reads the current layer's name into a buffer of LAYER_NAME_BUFSIZE characters and returns it
    /// as a managed string through layName.
    /// </summary>
    public static void GetCurLayName(out string layName)
    {
      StringBuilder layName_sb = new StringBuilder(LAYER_NAME_BUFSIZE);
      // Clearing right before the native call means any error checked afterwards arose after this
      // point; the same clear, call, check order is repeated in every method below.
      MCad.CadClearErrors();
      // The builder and its Capacity are passed together so the native writer knows how much room
      // it has; every string reader in this class uses this pairing.
      int status = MCad.CadGetCurLayNameF(
          layName_sb,
          layName_sb.Capacity);
      // For status-style calls 0 means failure and any non-zero status means success.
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurLayName");
      }
      // This read runs only if the failure report returns; ToString yields just the characters
      // held in the builder, not the whole Capacity.
      layName = layName_sb.ToString();
    }

    /// <summary>
    /// Both corners are filled directly through out parameters by the native call; this wrapper
    /// imposes no ordering between pt1 and pt2.
    /// </summary>
    public static void GetCurObj3DExtent(
      out Vector pt1,     // Corner of extent
      out Vector pt2)     // Opposite corner of extent
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurObj3DExtent(
          out pt1,
          out pt2);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurObj3DExtent");
      }
    }

    /// <summary>
    /// The area value is computed natively; the wrapper only adds the 0-is-failure check around it.
    /// </summary>
    public static void GetCurObjArea(
      out double area)     // Area of object
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurObjArea(
          out area);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurObjArea");
      }
    }

    /// <summary>
    /// The orientation is delivered as a single Vector through orient, exactly as the native call
    /// fills it.
    /// </summary>
    public static void GetCurObjAxes(
      out Vector orient)     // Axes of the current object
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurObjAxes(
          out  orient);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurObjAxes");
      }
    }

    /// <summary>
    /// Two-dimensional counterpart of GetCurObj3DExtent: the extent arrives as four doubles in the
    /// order xlo, ylo, xhi, yhi rather than as two Vectors.
    /// </summary>
    public static void GetCurObjExtent(
      out double xlo,
      out double ylo,
      out double xhi,
      out double yhi)
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurObjExtent(
          out xlo,
          out ylo,
          out xhi,
          out yhi);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurObjExtent");
      }
    }

    /// <summary>
    /// The hook point is returned as one Vector written by the native call.
    /// </summary>
    public static void GetCurObjHook(
      out Vector hook)     // Hook (eg datum point) of object
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurObjHook(
          out hook);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurObjHook");
      }
    }

    public static void GetCurObjLen(
      out double objLen)
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurObjLen(
          out objLen);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurObjLen");
      }
    }

    /// <summary>
    /// The buffer capacity here is the literal 1281 rather than one of the named size constants
    /// used elsewhere; that number is what the native call is told it may write.
    /// </summary>
    public static void GetCurObjLight(
         out string light)
    {
      StringBuilder light_sb = new StringBuilder(1281);
      MCad.CadClearErrors();
      int status = MCad.CadGetCurObjLightF(
          light_sb,
          light_sb.Capacity);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurObjLight");
      }
      light = light_sb.ToString();
    }

    /// <summary>
    /// Value-style call: the link itself is the return value and -1 is the failure sentinel. Here a
    /// -1 goes to ApiErrorExceptionIfAny instead of ApiErrorException, and if that call returns, -1
    /// is what the caller receives.
    /// </summary>
    public static int GetCurObjLink()
    {
      MCad.CadClearErrors();
      int objLink = MCad.CadGetCurObjLink();
      if (objLink == -1)
      {
        ApiErrorExceptionIfAny("Cad.GetCurObjLink");
      }
      return objLink;
    }

    /// <summary>
    /// Same buffer pattern as GetCurLayName, sized by OBJECT_NAME_BUFSIZE.
    /// </summary>
    public static void GetCurObjName(
        out string objName)
    {
      StringBuilder objName_sb = new StringBuilder(OBJECT_NAME_BUFSIZE);
      MCad.CadClearErrors();
      int status = MCad.CadGetCurObjNameF(
          objName_sb,
          objName_sb.Capacity);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurObjName");
      }
      objName = objName_sb.ToString();
    }

    /// <summary>
    /// Scale, surface area and volume below follow the same out-double pattern, differing only in
    /// the native call and the name passed on failure.
    /// </summary>
    public static void GetCurObjScale(
      out double objScale)
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurObjScale(
          out objScale);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurObjScale");
      }
    }

    public static void GetCurObjSurfArea(
      out double objArea)
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurObjSurfArea(
          out objArea);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurObjSurfArea");
      }
    }

    /// <summary>
    /// Sized with SMALL_BUFSIZE, the same capacity GetCurPriType uses for primitive types.
    /// </summary>
    public static void GetCurObjType(
      out string objType)
    {
      StringBuilder objType_sb = new StringBuilder(SMALL_BUFSIZE);
      MCad.CadClearErrors();
      int status = MCad.CadGetCurObjTypeF(
          objType_sb,
          objType_sb.Capacity);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurObjType");
      }
      objType = objType_sb.ToString();
    }

    public static void GetCurObjVolume(
      out double objVolume)
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurObjVolume(
          out objVolume);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurObjVolume");
      }
    }

    /// <summary>
    /// phaseDetail selects which piece of phase information is written into value; it is passed
    /// through unchanged, and the answer is limited to MEDIUM_BUFSIZE characters.
    /// </summary>
    public static void GetCurPhase(
      string phaseDetail,
      out string value)
    {
      StringBuilder value_sb = new StringBuilder(MEDIUM_BUFSIZE);
      MCad.CadClearErrors();
      int status = MCad.CadGetCurPhaseF(
                 phaseDetail,
                 value_sb,
                 value_sb.Capacity);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurPhase");
      }
      value = value_sb.ToString();
    }

    /// <summary>
    /// Only -1 is treated as failure, so 0 and every other integer are returned to the caller as
    /// the colour.
    /// </summary>
    public static int GetCurPhaseColour()
    {
      MCad.CadClearErrors();
      int phaseColour = MCad.CadGetCurPhaseColour();
      if (phaseColour == -1)
      {
        ApiErrorException("Cad.GetCurPhaseColour");
      }
      return phaseColour;
    }

    /// <summary>
    /// The chosen style name is read into a STYLE_NAME_BUFSIZE buffer, the same size used by
    /// GetCurPhaseLStyle and the primitive style readers.
    /// </summary>
    public static void GetCurPhaseCStyle(
       out string cstyleName)
    {
      StringBuilder name_sb = new StringBuilder(STYLE_NAME_BUFSIZE);
      MCad.CadClearErrors();
      int status = MCad.CadGetCurPhaseCStyleF(
          name_sb,
          name_sb.Capacity);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurPhaseCStyle");
      }
      cstyleName = name_sb.ToString();
    }

    /// <summary>
    /// The inclusion list gets its own buffer size, INCLUSION_LIST_BUFSIZE, and is returned as one
    /// string exactly as the native call wrote it.
    /// </summary>
    public static void GetCurPhaseInc(
      out string incList)
    {
      StringBuilder inc_sb = new StringBuilder(INCLUSION_LIST_BUFSIZE);
      MCad.CadClearErrors();
      int status = MCad.CadGetCurPhaseIncF(
          inc_sb,
          inc_sb.Capacity);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurPhaseInc");
      }
      incList = inc_sb.ToString();
    }

    /// <summary>
    /// The phase label uses LABEL_BUFSIZE, the same capacity as GetCurPrjLabel.
    /// </summary>
    public static void GetCurPhaseLabel(
      out string phaseLabel)
    {
      StringBuilder label_sb = new StringBuilder(LABEL_BUFSIZE);
      MCad.CadClearErrors();
      int status = MCad.CadGetCurPhaseLabelF(
          label_sb,
          label_sb.Capacity);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurPhaseLabel");
      }
      phaseLabel = label_sb.ToString();
    }

    /// <summary>
    /// Only -1 counts as failure; any other value is returned as the link.
    /// </summary>
    public static int GetCurPhaseLink()
    {
      MCad.CadClearErrors();
      int link = MCad.CadGetCurPhaseLink();
      if (link == -1)
      {
        ApiErrorException("Cad.GetCurPhaseLink");
      }
      return link;
    }

    public static void GetCurPhaseLStyle(
      out string lstyleName)
    {
      StringBuilder name_sb = new StringBuilder(STYLE_NAME_BUFSIZE);
      MCad.CadClearErrors();
      int status = MCad.CadGetCurPhaseLStyleF(
          name_sb,
          name_sb.Capacity);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurPhaseLStyle");
      }
      lstyleName = name_sb.ToString();
    }

    /// <summary>
    /// This calls CadGetCurPhaseNameWF without the MCad qualifier, so it resolves to a member
    /// reachable from Cad itself; like GetCurObjLight, the capacity is the literal 1281.
    /// </summary>
    public static void GetCurPhaseName(
      out string phaseName)
    {
      StringBuilder phaseName_sb = new StringBuilder(1281);
      MCad.CadClearErrors();
      int status = CadGetCurPhaseNameWF(
          phaseName_sb,
          phaseName_sb.Capacity);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurPhaseName");
      }
      phaseName = phaseName_sb.ToString();
    }

    /// <summary>
    /// Phase number and pen below both use -1 as the only failure value and return anything else
    /// unchanged.
    /// </summary>
    public static int GetCurPhaseNum()
    {
      MCad.CadClearErrors();
      int phaseNum = MCad.CadGetCurPhaseNum();
      if (phaseNum == -1)
      {
        ApiErrorException("Cad.GetCurPhaseNum");
      }
      return phaseNum;
    }

    public static int GetCurPhasePen()
    {
      MCad.CadClearErrors();
      int phasePen = MCad.CadGetCurPhasePen();
      if (phasePen == -1)
      {
        ApiErrorException("Cad.GetCurPhasePen");
      }
      return phasePen;
    }

    /// <summary>
    /// The failure value is the PHSERROR member converted to int rather than a literal -1. Any
    /// other integer is cast straight to PhStat, and a C# enum cast succeeds even when the value
    /// has no named member.
    /// </summary>
    public static PhStat GetCurPhaseStatus()
    {
      MCad.CadClearErrors();
      int phStatus = MCad.CadGetCurPhaseStatus();
      if (phStatus == (int)PhStat.PHSERROR)
      {
        ApiErrorException("Cad.GetCurPhaseStatus");
      }
      return (PhStat)phStatus;
    }

    /// <summary>
    /// Primitive-level counterpart of GetCurObj3DExtent, with the same two out corners and
    /// 0-is-failure check.
    /// </summary>
    public static void GetCurPri3DExtent(
      out Vector pt1,     // Corner of extent
      out Vector pt2)     // Opposite corner of extent
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurPri3DExtent(
          out pt1,
          out pt2);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurPri3DExtent");
      }
    }

    public static void GetCurPriArea(
      out double area)     // Area of primitive
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurPriArea(
          out area);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurPriArea");
      }
    }

    /// <summary>
    /// i picks the point whose bulge is read and is passed through without a range check here, so a
    /// bad index surfaces only as a 0 status from the native call.
    /// </summary>
    public static void GetCurPriBulge(
      int i,              // Point to get bulge for
      out Vector axis,    // Arc axis
      out double bulge)   // Bulge factor
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurPriBulge(
          i,
          out axis,
          out bulge);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurPriBulge");
      }
    }

    /// <summary>
    /// Reads the expanded text through the unqualified CadGetCurPriExpandedTextWF into a
    /// LONG_BUFSIZE buffer.
    /// </summary>
    public static void GetCurPriExpandedText(
      out string priText)
    {
      StringBuilder priText_sb = new StringBuilder(LONG_BUFSIZE);
      MCad.CadClearErrors();
      int status = CadGetCurPriExpandedTextWF(
          priText_sb,
          priText_sb.Capacity);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurPriExpandedText");
      }
      priText = priText_sb.ToString();
    }

    /// <summary>
    /// options is passed to the native call after the buffer and its capacity, while this method's
    /// own parameter list puts the out string first and options last.
    /// </summary>
    public static void GetCurPriFormattedText(
      out string priText,
      string options)
    {
      StringBuilder priText_sb = new StringBuilder(LONG_BUFSIZE);
      MCad.CadClearErrors();
      int status = CadGetCurPriFormattedTextF(
          priText_sb,
          priText_sb.Capacity,
          options);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurPriFormattedText");
      }
      priText = priText_sb.ToString();
    }

    public static void GetCurPriLen(
      out double priLen)     // Length of primitive
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurPriLen(
          out priLen);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurPriLen");
      }
    }

    /// <summary>
    /// Line style and plain style further below share STYLE_NAME_BUFSIZE and differ only in the
    /// native call used.
    /// </summary>
    public static void GetCurPriLinestyle(
      out string style)
    {
      StringBuilder style_sb = new StringBuilder(STYLE_NAME_BUFSIZE);
      MCad.CadClearErrors();
      int status = MCad.CadGetCurPriLinestyleF(
          style_sb,
          style_sb.Capacity);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurPriLinestyle");
      }
      style = style_sb.ToString();
    }

    /// <summary>
    /// As with GetCurObjLink, a -1 result goes to ApiErrorExceptionIfAny and is then returned
    /// as-is.
    /// </summary>
    public static int GetCurPriLink()
    {
      MCad.CadClearErrors();
      int priLink = MCad.CadGetCurPriLink();
      if (priLink == -1)
      {
        ApiErrorExceptionIfAny("Cad.GetCurPriLink");
      }
      return priLink;
    }

    /// <summary>
    /// Returns the current primitive's point count; a caller can allocate a Vector array of that
    /// length and pass the same count to GetCurPriPts.
    /// </summary>
    public static int GetCurPriNP()
    {
      MCad.CadClearErrors();
      int nPoints = MCad.CadGetCurPriNP();
      if (nPoints == -1)
      {
        ApiErrorException("Cad.GetCurPriNP");
      }
      return nPoints;
    }

    /// <summary>
    /// Writes the phase numbers of the current primitive that match statusEHVI into phaseArray and
    /// returns the count reported natively, with -1 as failure.
    /// </summary>
    public static int GetCurPriPhases(
      string statusEHVI,          // Status list e.g. E=A,H=A,V=EX
      int maxPhases,              // Maximum number of phases to return
      int[] phaseArray)           // Output array of phase numbers 
    {
      // The length check runs before any native call so the pinned buffer has room for maxPhases
      // entries; for example, maxPhases 20 with a 16-element array is reported through
      // ApiArraySizeError.
      if (phaseArray.Length < maxPhases)
      {
        ApiArraySizeError("Cad.GetCurPriPhases", "phaseArray");
      }
      MCad.CadClearErrors();
      int nPhases;
      unsafe
      {
        // fixed pins the array so the garbage collector cannot move it while the native call
        // writes through phaseArray_p; the pointer is valid only inside this block, so the call
        // has to stay inside it.
        fixed (Int32* phaseArray_p = phaseArray)
        {
          nPhases = MCad.CadGetCurPriPhases(
                statusEHVI,
                maxPhases,
                phaseArray_p);
        }
      }
      // The count is read outside the unsafe block; -1 is failure, and any other value, including
      // 0, is returned.
      if (nPhases == -1)
      {
        ApiErrorException("Cad.GetCurPriPhases");
      }
      return nPhases;
    }

    /// <summary>
    /// One point at a time; GetCurPriPts fetches a run of points in one native call instead.
    /// </summary>
    public static void GetCurPriPt(
      int i,              // Index of point  (1..GetCurPriNP())
      out Vector vec)     // Coordinates of point
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurPriPt(
          i,
          out vec);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurPriPt");
      }
    }

    /// <summary>
    /// Taking a Vector pointer with fixed requires Vector to be an unmanaged struct, so the native
    /// side writes points straight into the managed array's elements.
    /// </summary>
    public static void GetCurPriPts(
      int nPoints,              // Number of points to get
      Vector[] pointArray)      // Output array of points
    {
      // Asking for more points than the array holds is reported before the native call; a longer
      // array is accepted and only nPoints is passed on.
      if (pointArray.Length < nPoints)
      {
        ApiArraySizeError("Cad.GetCurPriPts", "pointArray");
      }
      MCad.CadClearErrors();
      int status;
      unsafe
      {
        fixed (Vector* pointArray_p = pointArray)
        {
          status = MCad.CadGetCurPriPts(
                nPoints,
                pointArray_p);
        }
      }
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurPriPts");
      }
    }

    /// <summary>
    /// The smooth factor, like the wrap factor below, is a single double returned through out with
    /// the 0-is-failure check.
    /// </summary>
    public static void GetCurPriSmooth(
      out double smooth)    // Smooth factor
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurPriSmooth(
          out smooth);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurPriSmooth");
      }
    }

    public static void GetCurPriStyle(
      out string style)
    {
      StringBuilder style_sb = new StringBuilder(STYLE_NAME_BUFSIZE);
      MCad.CadClearErrors();
      int status = MCad.CadGetCurPriStyleF(
          style_sb,
          style_sb.Capacity);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurPriStyle");
      }
      style = style_sb.ToString();
    }

    public static void GetCurPriSurfArea(
      out double priArea)
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurPriSurfArea(
          out priArea);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurPriSurfArea");
      }
    }

    /// <summary>
    /// Reads the raw text through the unqualified CadGetCurPriTextWF, using the same LONG_BUFSIZE
    /// buffer as the expanded and formatted variants.
    /// </summary>
    public static void GetCurPriText(
      out string priText)
    {
      StringBuilder priText_sb = new StringBuilder(LONG_BUFSIZE);
      MCad.CadClearErrors();
      int status = CadGetCurPriTextWF(
          priText_sb,
          priText_sb.Capacity);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurPriText");
      }
      priText = priText_sb.ToString();
    }

    /// <summary>
    /// Returns the text axes as one Axes value together with a separate yFactor double, both filled
    /// by the same native call.
    /// </summary>
    public static void GetCurPriTextAxes(
      out Axes axes,
      out double yFactor)
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurPriTextAxes(
          out axes,
          out yFactor);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurPriTextAxes");
      }
    }

    /// <summary>
    /// setting names the text property to read; the value text is limited to MEDIUM_BUFSIZE
    /// characters, as in GetCurPhase.
    /// </summary>
    public static void GetCurPriTextProperty(
      string setting,
      out string value)
    {
      StringBuilder value_sb = new StringBuilder(MEDIUM_BUFSIZE);
      MCad.CadClearErrors();
      int status = MCad.CadGetCurPriTextPropertyF(
                 setting,
                 value_sb,
                 value_sb.Capacity);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurPriTextProperty");
      }
      value = value_sb.ToString();
    }

    /// <summary>
    /// Uses SMALL_BUFSIZE, matching GetCurObjType.
    /// </summary>
    public static void GetCurPriType(
      out string priType)
    {
      StringBuilder priType_sb = new StringBuilder(SMALL_BUFSIZE);
      MCad.CadClearErrors();
      int status = MCad.CadGetCurPriTypeF(
          priType_sb,
          priType_sb.Capacity);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurPriType");
      }
      priType = priType_sb.ToString();
    }

    public static void GetCurPriVolume(
      out double priVolume)
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurPriVolume(
          out priVolume);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurPriVolume");
      }
    }

    public static void GetCurPriWrap(
      out double wrap)    // Wrap factor value
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurPriWrap(
          out wrap);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurPriWrap");
      }
    }

    /// <summary>
    /// Project label reader with the same LABEL_BUFSIZE buffer as GetCurPhaseLabel.
    /// </summary>
    public static void GetCurPrjLabel(
        out string prjLabel)
    {
      StringBuilder label_sb = new StringBuilder(LABEL_BUFSIZE);
      MCad.CadClearErrors();
      int status = MCad.CadGetCurPrjLabelF(
          label_sb,
          label_sb.Capacity);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurPrjLabel");
      }
      prjLabel = label_sb.ToString();
    }

    /// <summary>
    /// Folds a three-way native result into a bool: -1 is failure, 0 maps to false and any other
    /// value, such as 1, maps to true.
    /// </summary>
    public static bool GetCurProjectionBlackAndWhite()
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurProjectionBlackAndWhite();
      if (status == -1)
      {
        ApiErrorException("Cad.GetCurProjectionBlackAndWhite");
      }
      return (status != 0);
    }

    /// <summary>
    /// -1 is the failure value; any other result is cast directly to Detail without checking that
    /// the enum defines it.
    /// </summary>
    public static Detail GetCurProjectionDetail()
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurProjectionDetail();
      if (status == -1)
      {
        ApiErrorException("Cad.GetCurProjectionDetail");
      }
      return (Detail)status;
    }

    /// <summary>
    /// Same three-way-to-bool conversion as GetCurProjectionBlackAndWhite.
    /// </summary>
    public static bool GetCurProjectionExpandView()
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurProjectionExpandView();
      if (status == -1)
      {
        ApiErrorException("Cad.GetCurProjectionExpandView");
      }
      return (status != 0);
    }

    /// <summary>
    /// Projection extent as two corner Vectors, lo and hi, written by the native call.
    /// </summary>
    public static void GetCurProjectionExtent(
      out Vector lo,
      out Vector hi)
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurProjectionExtent(
                 out lo,
                 out hi);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurProjectionExtent");
      }
    }

    /// <summary>
    /// Cast to ShowGraffiti after the -1 check, following the same enum pattern as
    /// GetCurProjectionDetail.
    /// </summary>
    public static ShowGraffiti GetCurProjectionGraffiti()
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurProjectionGraffiti();
      if (status == -1)
      {
        ApiErrorException("Cad.GetCurProjectionGraffiti");
      }
      return (ShowGraffiti)status;
    }

    /// <summary>
    /// Returns the line of sight as two Vectors, eye and look, from one native call.
    /// </summary>
    public static void GetCurProjectionLOS(
      out Vector eye,
      out Vector look)
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurProjectionLOS(
                 out eye,
                 out look);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurProjectionLOS");
      }
    }

    public static void GetCurProjectionPerspAngle(
      out double angle)
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurProjectionPerspAngle(
          out angle);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurProjectionPerspAngle");
      }
    }

    /// <summary>
    /// The native render style integer is cast to HideMode after the -1 check.
    /// </summary>
    public static HideMode GetCurProjectionRenderStyle()
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurProjectionRenderStyle();
      if (status == -1)
      {
        ApiErrorException("Cad.GetCurProjectionRenderStyle");
      }
      return (HideMode)status;
    }

    /// <summary>
    /// Rotation and roll are returned together as two doubles with a single status check.
    /// </summary>
    public static void GetCurProjectionRotation(
      out double rotation,
      out double roll)
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurProjectionRotation(
                 out rotation,
                 out roll);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurProjectionRotation");
      }
    }

    /// <summary>
    /// The section cube comes back as a centre and three half-axis Vectors, all set by one native
    /// call.
    /// </summary>
    public static void GetCurProjectionSectionCube(
      out Vector centre,
      out Vector halfX,
      out Vector halfY,
      out Vector halfZ)
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurProjectionSectionCube(
                 out centre,
                 out halfX,
                 out halfY,
                 out halfZ);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurProjectionSectionCube");
      }
    }

    /// <summary>
    /// iPlane selects the section plane and is passed through unchecked; the numPlanes count from
    /// GetCurProjectionSectionType gives the number of planes a caller can index.
    /// </summary>
    public static void GetCurProjectionSectionPlane(
      int iPlane,
      out Vector pointInPlane,
      out Vector normal)
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurProjectionSectionPlane(
                 iPlane,
                 out pointInPlane,
                 out normal);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurProjectionSectionPlane");
      }
    }

    /// <summary>
    /// closeCutFaces is filled directly as a bool, while the two style names use separate
    /// STYLE_NAME_BUFSIZE buffers, each passed with its own Capacity.
    /// </summary>
    public static void GetCurProjectionSectionStyle(
      out bool closeCutFaces,
      out string cutFaceMatstyle,
      out string cutFaceLinestyle)
    {
      StringBuilder cutFaceMatstyle_sb = new StringBuilder(STYLE_NAME_BUFSIZE);
      StringBuilder cutFaceLinestyle_sb = new StringBuilder(STYLE_NAME_BUFSIZE);
      MCad.CadClearErrors();
      int status = MCad.CadGetCurProjectionSectionStyleF(
                 out closeCutFaces,
                 cutFaceMatstyle_sb,
                 cutFaceMatstyle_sb.Capacity,
                 cutFaceLinestyle_sb,
                 cutFaceLinestyle_sb.Capacity);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurProjectionSectionStyle");
      }
      // Both strings are read only after the single status check, so they come from the same
      // native call.
      cutFaceMatstyle = cutFaceMatstyle_sb.ToString();
      cutFaceLinestyle = cutFaceLinestyle_sb.ToString();
    }

    /// <summary>
    /// nameOfLink selects the database link, and its connection text is returned in a LONG_BUFSIZE
    /// buffer.
    /// </summary>
    public static void GetDatabaseLink(
        string nameOfLink,
        out string connection)
    {
      StringBuilder connection_sb = new StringBuilder(LONG_BUFSIZE);
      MCad.CadClearErrors();
      int status = MCad.CadGetDatabaseLinkF(
          nameOfLink,
          connection_sb,
          connection_sb.Capacity);
      if (status == 0)
      {
        ApiErrorException("Cad.GetDatabaseLink");
      }
      connection = connection_sb.ToString();
    }

    /// <summary>
    /// The section type is the return value and -1 marks failure, while the plane count comes back
    /// separately through numPlanes.
    /// </summary>
    public static SectionType GetCurProjectionSectionType(
       out int numPlanes)
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurProjectionSectionType(
                 out numPlanes);
      if (status == -1)
      {
        ApiErrorException("Cad.GetCurProjectionSectionType");
      }
      return (SectionType)status;
    }

    /// <summary>
    /// Standard direction and projection type below use the same -1 check and an unchecked enum
    /// cast.
    /// </summary>
    public static ProjDirn GetCurProjectionStandardDirection()
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurProjectionStandardDirection();
      if (status == -1)
      {
        ApiErrorException("Cad.GetCurProjectionStandardDirection");
      }
      return (ProjDirn)status;
    }

    public static Proj GetCurProjectionType()
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurProjectionType();
      if (status == -1)
      {
        ApiErrorException("Cad.GetCurProjectionType");
      }
      return (Proj)status;
    }

    /// <summary>
    /// Zoom extent is returned as four doubles in xlo, ylo, xhi, yhi order, like GetCurObjExtent.
    /// </summary>
    public static void GetCurProjectionZoomExtent(
      out double xlo,
      out double ylo,
      out double xhi,
      out double yhi)
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetCurProjectionZoomExtent(
                 out xlo,
                 out ylo,
                 out xhi,
                 out yhi);
      if (status == 0)
      {
        ApiErrorException("Cad.GetCurProjectionZoomExtent");
      }
    }

    /// <summary>
    /// The entity map file name is read into a buffer sized by WIN_MAX_PATH.
    /// </summary>
    public static void GetEntityMapName(
      out string filename)
    {
      StringBuilder filename_sb = new StringBuilder(WIN_MAX_PATH);
      MCad.CadClearErrors();
      int status = MCad.CadGetEntityMapNameF(
          filename_sb,
          filename_sb.Capacity);
      if (status == 0)
      {
        ApiErrorException("Cad.GetEntityMapName");
      }
      filename = filename_sb.ToString();
    }

    /// <summary>
    /// Extent origin and extent size are separate queries, each with the 0-is-failure check.
    /// </summary>
    public static void GetExtentOrigin(
      out Vector org)
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetExtentOrigin(
          out org);
      if (status == 0)
      {
        ApiErrorException("Cad.GetExtentOrigin");
      }
    }

    public static void GetExtentSize(
      out double extSize)
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetExtentSize(
          out extSize);
      if (status == 0)
      {
        ApiErrorException("Cad.GetExtentSize");
      }
    }

    /// <summary>
    /// Point count of the face loop; the same number with an array of at least that length is what
    /// GetFaceLoopPts expects.
    /// </summary>
    public static int GetFaceLoopNP()
    {
      MCad.CadClearErrors();
      int face_np = MCad.CadGetFaceLoopNP();
      if (face_np == -1)
      {
        ApiErrorException("Cad.GetFaceLoopNP");
      }
      return face_np;
    }

    /// <summary>
    /// Pins the caller's Vector array and lets the native call write nPoints loop points into it.
    /// </summary>
    public static void GetFaceLoopPts(
      int nPoints,                    // Number of points to get
      Vector[] pointArray)            // Pre-allocated loop array
    {
      // Reported before the native call when the array is shorter than nPoints; for example,
      // asking for 12 points with a 10-element array is reported through ApiArraySizeError.
      if (pointArray.Length < nPoints)
      {
        ApiArraySizeError("Cad.GetFaceLoopPts", "pointArray");
      }
      MCad.CadClearErrors();
      int status;
      unsafe
      {
        fixed (Vector* loop_p = pointArray)
        {
          status = MCad.CadGetFaceLoopPts(
                    nPoints,
                    loop_p);
        }
      }
      if (status == 0)
      {
        ApiErrorException("Cad.GetFaceLoopPts");
      }
    }

    /// <summary>
    /// Same pinned-array pattern as GetFaceLoopPts, but with int vertex numbers instead of Vectors.
    /// </summary>
    public static void GetFaceLoopVertices(
      int nVertices,                    // Number of vertices to get
      int[] vertexArray)                // Pre-allocated vertex array
    {
      if (vertexArray.Length < nVertices)
      {
        ApiArraySizeError("Cad.GetFaceLoopVertices", "vertexArray");
      }
      MCad.CadClearErrors();
      int status;
      unsafe
      {
        fixed (Int32* v_p = vertexArray)
        {
          status = MCad.CadGetFaceLoopVertices(
                    nVertices,
                    v_p);
        }
      }
      if (status == 0)
      {
        ApiErrorException("Cad.GetFaceLoopVertices");
      }
    }

    /// <summary>
    /// -1 is failure; 0 and positive counts are returned unchanged.
    /// </summary>
    public static int GetFaceNumLoops()
    {
      MCad.CadClearErrors();
      int numLoops = MCad.CadGetFaceNumLoops();
      if (numLoops == -1)
      {
        ApiErrorException("Cad.GetFaceNumLoops");
      }
      return numLoops;
    }

    /// <summary>
    /// The native result is both status and value: 0 is failure, and any non-zero result is
    /// returned unchanged.
    /// </summary>
    public static int GetFreeMenuEvent(int nEvent)
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetFreeMenuEvent(nEvent);
      if (status == 0)
      {
        ApiErrorException("Cad.GetFreeMenuEvent");
      }
      return status;
    }

    /// <summary>
    /// Toolbar counterpart of GetFreeMenuEvent, with the same 0-is-failure rule and the same
    /// pass-through of the result.
    /// </summary>
    public static int GetFreeToolbarEvent(int nEvent)
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetFreeToolbarEvent(nEvent);
      if (status == 0)
      {
        ApiErrorException("Cad.GetFreeToolbarEvent");
      }
      return status;
    }

    /// <summary>
    /// The InfoBar value goes to the native call as it is; -1 is failure, 0 maps to false and any
    /// other value maps to true.
    /// </summary>
    public static Boolean GetInfoBarButton(InfoBar button)
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetInfoBarButton(button);
      if (status == -1)
      {
        ApiErrorException("Cad.GetInfoBarButton");
      }
      return (status != 0);
    }

    /// <summary>
    /// The nine-point count is fixed rather than passed in, so only the array length is checked and
    /// the native call receives just the pointer.
    /// </summary>
    public static void GetJustPts(
       Vector[] pointArray9)     // Array of 9 points 
    {
      // A longer array is accepted; a shorter one is reported before the pointer is taken.
      if (pointArray9.Length < 9)
      {
        ApiArraySizeError("Cad.GetJustPts", "pointArray9");
      }
      MCad.CadClearErrors();
      int status;
      unsafe
      {
        fixed (Vector* points_p = pointArray9)
        {
          status = MCad.CadGetJustPts(points_p);
        }
      }
      if (status == 0)
      {
        ApiErrorException("Cad.GetJustPts");
      }
    }

    /// <summary>
    /// Takes a layer link and object link and returns a layer link, with -1 as failure.
    /// </summary>
    public static int GetLayerOfChild(
      int llink,
      int olink)
    {
      MCad.CadClearErrors();
      int layLink = MCad.CadGetLayerOfChild(
          llink,
          olink);
      if (layLink == -1)
      {
        ApiErrorException("Cad.GetLayerOfChild");
      }
      return layLink;
    }

    /// <summary>
    /// Returns the parent's layer link and writes the parent object's link through olink in the
    /// same native call.
    /// </summary>
    public static int GetLayerOfParent(
      int llink,
      out int olink)
    {
      MCad.CadClearErrors();
      int parentLayLink = MCad.CadGetLayerOfParent(
          llink,
          out olink);
      if (parentLayLink == -1)
      {
        ApiErrorException("Cad.GetLayerOfParent");
      }
      return parentLayLink;
    }

    /// <summary>
    /// The material substitution setting is cast to MatSubs after the -1 check.
    /// </summary>
    public static MatSubs GetMaterialSubs()
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetMaterialSubs();
      if (status == -1)
      {
        ApiErrorException("Cad.GetMaterialSubs");
      }
      return (MatSubs)status;
    }

    /// <summary>
    /// Width and height are returned as ints through out from one call.
    /// </summary>
    public static void GetMDISize(
      out int width,
      out int height)
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetMDISize(
          out width,
          out height);
      if (status == 0)
      {
        ApiErrorException("Cad.GetMDISize");
      }
    }

    /// <summary>
    /// mnem selects the definition; the four numeric fields come back through out, and the prompt
    /// and word list through buffers sized by MNEM_PROMPT_BUFSIZE and MNEM_WORDLIST_BUFSIZE.
    /// </summary>
    public static void GetMnemDefLV(
      String mnem,
      out AttributeType attType,
      out int maxNumList,
      out int min,
      out int max,
      out string prompt,
      out string wordlist)
    {
      StringBuilder prompt_sb = new StringBuilder(MNEM_PROMPT_BUFSIZE);
      StringBuilder wordlist_sb = new StringBuilder(MNEM_WORDLIST_BUFSIZE);
      MCad.CadClearErrors();
      int status = MCad.CadGetMnemDefLVF(
                 mnem,
                 out attType,
                 out maxNumList,
                 out min,
                 out max,
                 prompt_sb,
                 prompt_sb.Capacity,
                 wordlist_sb,
                 wordlist_sb.Capacity);
      if (status == 0)
      {
        ApiErrorException("Cad.GetMnemDefLV");
      }
      // Both strings are read only after the status check, so they belong to the same native call.
      prompt = prompt_sb.ToString();
      wordlist = wordlist_sb.ToString();
    }

    /// <summary>
    /// The mnemonic list is returned as one string in a LONG_BUFSIZE buffer.
    /// </summary>
    public static void GetMnemonics(out string mnem)
    {
      StringBuilder mnem_sb = new StringBuilder(LONG_BUFSIZE);
      MCad.CadClearErrors();
      int status = MCad.CadGetMnemonicsF(
          mnem_sb,
          mnem_sb.Capacity);
      if (status == 0)
      {
        ApiErrorException("Cad.GetMnemonics");
      }
      mnem = mnem_sb.ToString();
    }

    /// <summary>
    /// -1 is failure; 0 and any positive count are returned unchanged.
    /// </summary>
    public static int GetNumMnemDefs()
    {
      MCad.CadClearErrors();
      int numMnemDefs = MCad.CadGetNumMnemDefs();
      if (numMnemDefs == -1)
      {
        ApiErrorException("Cad.GetNumMnemDefs");
      }
      return numMnemDefs;
    }

    /// <summary>
    /// Selected object and primitive counts use -1 as failure, so an empty selection returns 0
    /// without any error report.
    /// </summary>
    public static int GetNumSelObj()
    {
      MCad.CadClearErrors();
      int numSelObj = MCad.CadGetNumSelObj();
      if (numSelObj == -1)
      {
        ApiErrorException("Cad.GetNumSelObj");
      }
      return numSelObj;
    }

    public static int GetNumSelPrim()
    {
      MCad.CadClearErrors();
      int numSelPrim = MCad.CadGetNumSelPrim();
      if (numSelPrim == -1)
      {
        ApiErrorException("Cad.GetNumSelPrim");
      }
      return numSelPrim;
    }

    /// <summary>
    /// Here 0 triggers the check and is passed to ApiErrorExceptionIfAny. If that call returns, 0
    /// is still handed back, so the caller gets 0 both for no hits and for that case.
    /// </summary>
    public static int GetNumSnapHits()
    {
      MCad.CadClearErrors();
      int nHits = MCad.CadGetNumSnapHits();
      if (nHits == 0)
      {
        ApiErrorExceptionIfAny("Cad.GetNumSnapHits");
      }
      return nHits;
    }

    /// <summary>
    /// Five style counts are returned through out parameters from one native call with a single
    /// 0-is-failure check.
    /// </summary>
    public static void GetNumStyles(
      out int nAtt,
      out int nChar,
      out int nLine,
      out int nLight,
      out int nMat)
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetNumStyles(
          out nAtt,
          out nChar,
          out nLine,
          out nLight,
          out nMat);
      if (status == 0)
      {
        ApiErrorException("Cad.GetNumStyles");
      }
    }

    public static void GetObjectAxes(
      out Axes axes)
    {
      MCad.CadClearErrors();
      int status = MCad.CadGetObjectAxes(
          out axes);
      if (status == 0)
      {
        ApiErrorException("Cad.GetObjectAxes");
      }
    }

    /// <summary>
    /// Count of objects matching wildcard; the result can size both the linkArray and the maxLinks
    /// passed to GetObjectLinks.
    /// </summary>
    public static int GetObjectCount(string wildcard)
    {
      MCad.CadClearErrors();
      int count = MCad.CadGetObjectCount(
         wildcard);
      if (count == -1)
      {
        ApiErrorException("Cad.GetObjectCount");
      }
      return count;
    }

    /// <summary>
    /// scanEH, the wildcard and the rectangle edges are passed straight through, with no check here
    /// that left lies below right or how top relates to bottom.
    /// </summary>
    public static int GetObjectCountArea(
       string scanEH,
       string wildcard,
       double left,
       double top,
       double right,
       double bottom)
    {
      MCad.CadClearErrors();
      int count = MCad.CadGetObjectCountArea(
             scanEH,
             wildcard,
             left,
             top,
             right,
             bottom);
      if (count == -1)
      {
        ApiErrorException("Cad.GetObjectCountArea");
      }
      return count;
    }

    /// <summary>
    /// The ScanPoly value, scanEH and wildcard are forwarded unchanged to the native count.
    /// </summary>
    public static int GetObjectCountPoly(
      ScanPoly scan,
      string scanEH,
      string wildcard)
    {
      MCad.CadClearErrors();
      int count = MCad.CadGetObjectCountPoly(
                 scan,
                 scanEH,
                 wildcard);
      // The call returns the count; -1 means error and any other value is the number of
      // matching objects.
      if (count == -1)
      {
        ApiErrorException("Cad.GetObjectCountPoly");
      }
      return count;
    }

    /// <summary>
    /// Adds a layer, object and primitive link to the poly count, all forwarded unchanged.
    /// </summary>
    public static int GetObjectCountPrimPoly(
      ScanPoly scan,
      string scanEH,
      string wildcard,
      int llink,
      int olink,
      int plink)
    {
      MCad.CadClearErrors();
      int count = MCad.CadGetObjectCountPrimPoly(
             scan,
             scanEH,
             wildcard,
             llink,
             olink,
             plink);
      if (count == -1)
      {
        ApiErrorException("Cad.GetObjectCountPrimPoly");
      }
      return count;
    }

    /// <summary>
    /// pt1 and pt2 are value parameters, and Vector is a struct, so the native call gets references
    /// to this method's own copies; nothing it writes through them reaches the caller's vectors.
    /// </summary>
    public static int GetObjectCountVolume(
      string scanEH,
      string wildcard,
      Vector pt1,
      Vector pt2)
    {
      MCad.CadClearErrors();
      int count = MCad.CadGetObjectCountVolume(
          scanEH,
          wildcard,
          ref pt1,
          ref pt2);
      if (count == -1)
      {
        ApiErrorException("Cad.GetObjectCountVolume");
      }
      return count;
    }

    /// <summary>
    /// The array comes first, then wildcard and maxLinks, matching the native call's argument
    /// order; the return value is the number of links reported, with -1 as failure.
    /// </summary>
    public static int GetObjectLinks(
      int[] linkArray,
      string wildcard,
      int maxLinks)
    {      
      // maxLinks is the only bound the native call receives, so the array has to hold at least
      // that many ints; for example, maxLinks 100 with a 64-element array is reported through
      // ApiArraySizeError.
      if (linkArray.Length < maxLinks)
      {
        ApiArraySizeError("Cad.GetObjectLinks", "linkArray");
      }
      MCad.CadClearErrors();
      int numLinks;
      unsafe
      {
        // The array stays pinned only while the native call writes link numbers through larray_p.
        fixed (int* larray_p = linkArray)
        {
          numLinks = MCad.CadGetObjectLinks(
                larray_p,
                wildcard,
                maxLinks);
        }
      }
      if (numLinks == -1)
      {
        ApiErrorException("Cad.GetObjectLinks");
      }
      return numLinks;
    }

    /// <summary>
    /// Area-restricted link listing; it has the same length check and pinning as GetObjectLinks,
    /// with the rectangle edges passed through unchanged.
    /// </summary>
    public static int GetObjectLinksArea(
      int[] linkArray,
      string scanEH,
      string wildcard,
      int maxLinks,
      double left,
      double top,
      double right,
      double bottom)
    {
      if (linkArray.Length < maxLinks)
      {
        ApiArraySizeError("Cad.GetObjectLinksArea", "linkArray");
      }
      MCad.CadClearErrors();
      int numLinks;
      unsafe
      {
        fixed (int* larray_p = linkArray)
        {
          numLinks = MCad.CadGetObjectLinksArea(
                larray_p,
                scanEH,
                wildcard,
                maxLinks,
                left,
                top,
                right,
                bottom);
        }
      }
      if (numLinks == -1)
      {
        ApiErrorException("Cad.GetObjectLinksArea");
      }
      return numLinks;
    }

    /// <summary>
    /// Polygon-restricted link listing that forwards the ScanPoly value along with scanEH and
    /// wildcard.
    /// </summary>
    public static int GetObjectLinksPoly(
      int[] linkArray,
      ScanPoly scan,
      string scanEH,
      string wildcard,
      int maxLinks)
    {
      if (linkArray.Length < maxLinks)
      {
        ApiArraySizeError("Cad.GetObjectLinksPoly", "linkArray");
      }
      MCad.CadClearErrors();
      int numLinks;
      unsafe
      {
        fixed (int* larray_p = linkArray)
        {
          numLinks = MCad.CadGetObjectLinksPoly(
                larray_p,
                scan,
                scanEH,
                wildcard,
                maxLinks);
        }
      }
      if (numLinks == -1)
      {
        ApiErrorException("Cad.GetObjectLinksPoly");
      }
      return numLinks;
    }

    /// <summary>
    /// Adds layer, object and primitive links to the polygon scan; the argument order follows the
    /// native call, and -1 remains the only failure value.
    /// </summary>
    public static int GetObjectLinksPrimPoly(
      int[] linkArray,
      ScanPoly scan,
      string scanEH,
      string wildcard,
      int maxLinks,
      int llink,
      int olink,
      int plink)
    {
      if (linkArray.Length < maxLinks)
      {
        ApiArraySizeError("Cad.GetObjectLinksPrimPoly", "linkArray");
      }
      MCad.CadClearErrors();
      int numLinks;
      unsafe
      {
        fixed (int* larray_p = linkArray)
        {
          numLinks = MCad.CadGetObjectLinksPrimPoly(
                larray_p,
                scan,
                scanEH,
                wildcard,
                maxLinks,
                llink,
                olink,
                plink);
        }
      }
      if (numLinks == -1)
      {
        ApiErrorException("Cad.GetObjectLinksPrimPoly");
      }
      return numLinks;
    }
  }
}

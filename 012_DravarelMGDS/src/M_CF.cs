/*
 * Declares the entry points of mgdsfiler10.dll as static platform-invoke methods for the rest of
 * the assembly, covering metafile rendering, object and layer enumeration, window files, database
 * settings, aliases and query cursors. Every declaration returns an int from the native side and
 * passes text as plain strings, using the default marshalling of DllImport. Many calls follow a
 * handle pattern: an open call returns an int that later calls take as their first argument until
 * the matching close call receives it. Reads whose names end in F mostly fill a caller-supplied
 * StringBuilder whose size travels in the following _max argument.
 */
using System;
using System.Text;
using System.Runtime.InteropServices;

namespace Dravarel.MGDS
{
  /// <summary>
  /// Provides access to mgdsfiler10.dll - used to manipulate database (*.db),
  /// layer (*.mgl) and window (*.mgw) files.
  /// </summary>
  [System.Diagnostics.CodeAnalysis.SuppressMessage(
    "Microsoft.Design", "CA1060:MoveP/InvokeToNativeMethodsClass",
    Justification="MGDSNet provides access to DLL from clients")]
  [System.Diagnostics.CodeAnalysis.SuppressMessage(
    "Microsoft.Naming", "CA1707:IdentifiersShouldNotContainUnderscores",
    Justification="Naming convention preserves legacy code")]
  [System.Diagnostics.CodeAnalysis.SuppressMessage(
    "Microsoft.Security", "CA2118:ReviewSuppressUnmanagedCodeSecurityUsage",
    Justification="Ensure MGDS controls access to DLL")]
  [System.Diagnostics.CodeAnalysis.SuppressMessage(
    "Microsoft.Interoperability", "CA1404:CallGetLastErrorImmediatelyAfterPInvoke",
    Justification="Used primarily with other MGDS functions")]
  internal class M_CF
  {
    /// <summary>
    /// The private constructor stops instances from being made, since every member is a static
    /// extern that calls straight into the DLL.
    /// </summary>
    private M_CF()
    {
    }

    /// <summary>
    /// Each metafile call takes the rectangle with [In] ref, so the marshaller passes a pointer to
    /// the caller's RECT and copies nothing back. The metafile comes back only as an IntPtr in
    /// hMeta, and these declarations do not say how it is released.
    /// </summary>
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFGetObjectMetaFile(int fileID, int layLink,
      int objLink, string mfname, [In] ref RECT mfRect, out IntPtr hMeta);

    /// <summary>
    /// Unlike the link-based call above, this works from a file name plus layer and object filter
    /// strings, so no file ID from CFOpenManFile is needed first.
    /// </summary>
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFGetManFileMetaFile(string filename, string mfname,
      string layFilter, string objFilter, [In] ref RECT mfRect, out IntPtr hMeta);

    [DllImport("mgdsfiler10.dll")]
    public static extern int CFGetWndFileMetaFile(
      string prjdir, string filename, string mfname,
      string layFilter, string objFilter,  [In] ref RECT mfRect, out IntPtr hMeta);

    [DllImport("mgdsfiler10.dll")]
    public static extern int CFGetLyrFileMetaFile(string prjdir, int layLink,
      string mfname, string objFilter, [In] ref RECT mfRect, out IntPtr hMeta);

    [DllImport("mgdsfiler10.dll")]
    public static extern int CFGetLyrFilenameMetaFile(string filename, string mfname,
      string objFilter, [In] ref RECT mfRect, out IntPtr hMeta);

    [DllImport("mgdsfiler10.dll")]
    public static extern int CFGetWindowMetaFile(string docname, string wndname,
      string mfname, [In] ref RECT mfRect, out IntPtr hMeta);

    /// <summary>
    /// CFInitialise and CFShutdown take no arguments, so any state they set up lives inside the DLL
    /// rather than in a handle held on the managed side.
    /// </summary>
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFInitialise();

    [DllImport("mgdsfiler10.dll")]
    public static extern int CFShutdown();

    /// <summary>
    /// The int returned here is the fileID that CFFindFirstObjectF, CFFindNextObjectF and
    /// CFCloseManFile expect.
    /// </summary>
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFOpenManFile(string manFileName);

    [DllImport("mgdsfiler10.dll")]
    public static extern int CFCloseManFile(int fileID);

    /// <summary>
    /// layLink and objLink are ref, so the caller's values are passed in and the native values are
    /// written back. The two StringBuilders carry no length argument, so their capacity is the only
    /// size the marshaller gives the DLL.
    /// </summary>
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFFindFirstObjectF(int fileID, FindObject flags,
      StringBuilder layName_sb, ref int layLink, StringBuilder objName_sb,
      ref int objLink);

    /// <summary>
    /// The next call takes no flags and uses out instead of ref, so the search settings must come
    /// from the preceding CFFindFirstObjectF on the same fileID.
    /// </summary>
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFFindNextObjectF(int fileID, StringBuilder layName_sb,
      out int layLink, StringBuilder objName_sb, out int objLink);

    [DllImport("mgdsfiler10.dll")]
    public static extern int CFFindFirstPrjLayer(string dbName, string layName,
      string mnem, string mnemval);

    /// <summary>
    /// No handle or name is passed here, so the position reached by CFFindFirstPrjLayer is held
    /// inside the DLL, and these signatures give no way to follow two layer searches at once.
    /// </summary>
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFFindNextPrjLayer();

    [DllImport("mgdsfiler10.dll")]
    public static extern int CFIsLayerOwned(string dbName, int llink);

    /// <summary>
    /// The returned fileID feeds CFGetWndPhaseFirstF and CFGetWndPhaseNextF and is finally given to
    /// CFCloseWndFile.
    /// </summary>
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFOpenWndFile(string wndFileName);

    [DllImport("mgdsfiler10.dll")]
    public static extern int CFCloseWndFile(int fileID);

    /// <summary>
    /// Phase enumeration is a First call followed by repeated Next calls on the same fileID, each
    /// returning one layer link and writing the phase label into a buffer limited by
    /// phaseLabel_max.
    /// </summary>
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFGetWndPhaseFirstF(int fileID, out int llink,
      StringBuilder phaseLabel_sb, int phaseLabel_max);

    [DllImport("mgdsfiler10.dll")]
    public static extern int CFGetWndPhaseNextF(int fileID, out int llink,
      StringBuilder phaseLabel_sb, int phaseLabel_max);

    [DllImport("mgdsfiler10.dll")]
    public static extern int CFGetLayerNameFromLinkF(string dbName, int llink,
      StringBuilder layName_sb, int layName_max);

    [DllImport("mgdsfiler10.dll")]
    public static extern int CFGetLayerLabelFromLinkF(string dbName, int llink,
      StringBuilder layLabel_sb, int layLabel_max);

    [DllImport("mgdsfiler10.dll")]
    public static extern int CFGetWndLabelF(string wndFile,
      StringBuilder wndLabel_sb, int wndLabel_max);

    [DllImport("mgdsfiler10.dll")]
    public static extern int CFDBCreate(string dbFilename, string dwVersion,
      string dbDescription);

    /// <summary>
    /// The dbid returned here is the first argument of every CFDBSystem, CFDBAlias,
    /// CFDBMakeAbsoluteF and query open call, until CFDBClose takes it back.
    /// </summary>
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFDBOpen(string dbFilename);

    [DllImport("mgdsfiler10.dll")]
    public static extern int CFDBClose(int dbid);

    /// <summary>
    /// inEffect has no MarshalAs attribute, but a bool parameter marshals by default as a four-byte
    /// Win32 BOOL, which matches the explicit UnmanagedType.Bool used on later declarations.
    /// </summary>
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFDBSystemRangeGet(int dbid, out int startLink,
      out int endLink, out bool inEffect);

    [DllImport("mgdsfiler10.dll")]
    public static extern int CFDBSystemRangeSet(int dbid, int startLink,
      int endLink, bool inEffect);

    [DllImport("mgdsfiler10.dll")]
    public static extern int CFDBSystemNextLinkGet(int dbid, out int nextLink);

    [DllImport("mgdsfiler10.dll")]
    public static extern int CFDBSystemVersionGetF(int dbid,
      StringBuilder dbVersion_sb, int dbVersion_max);

    [DllImport("mgdsfiler10.dll")]
    public static extern int CFDBSystemDescriptionGetF(int dbid,
      StringBuilder dbDescription_sb, int dbDescription_max);

    [DllImport("mgdsfiler10.dll")]
    public static extern int CFDBSystemDescriptionSet(int dbid,
      string dbDescription);

    [DllImport("mgdsfiler10.dll")]
    public static extern int CFDBSystemSearchPathGetF(int dbid,
      StringBuilder dbSearchPath_sb, int dbSearchPath_max);

    [DllImport("mgdsfiler10.dll")]
    public static extern int CFDBSystemSearchPathSet(int dbid,
      string dbSearchPath);

    [DllImport("mgdsfiler10.dll")]
    public static extern int CFDBSystemGUIDGetF(int dbid,
      StringBuilder dbGuid_sb, int dbGuid_max);

    [DllImport("mgdsfiler10.dll")]
    public static extern int CFDBSystemOriginGet(int dbid, out double orgx,
      out double orgy,out double orgz);

    [DllImport("mgdsfiler10.dll")]
    public static extern int CFDBSystemOriginSet(int dbid,
      double orgx, double orgy, double orgz);
    
    /// <summary>
    /// The AliasName enumeration is passed as its underlying int, so AliasName.Layer reaches the
    /// DLL as 1 and AliasName.Renderer as 6.
    /// </summary>
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFDBAliasAdd(int dbid, string aliasName,
      AliasName aliasType, [MarshalAs(UnmanagedType.Bool)] bool expandable,
      string physical);

    [DllImport("mgdsfiler10.dll")]
    public static extern int CFDBAliasDerefF(int dbid, string aliasName,
      AliasName aliasType, [MarshalAs(UnmanagedType.Bool)] out bool expandable,
      StringBuilder physical_sb, int physical_max);

    /// <summary>
    /// The file name is sent as a string and the resolved path comes back in physical_sb, bounded
    /// by physical_max.
    /// </summary>
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFDBMakeAbsoluteF(int dbid, string fileName,
      StringBuilder physical_sb, int physical_max);

    /// <summary>
    /// The returned linkQuery handle is given with a layer link to every CFQLink call, so a record
    /// is chosen by link number rather than by moving a cursor.
    /// </summary>
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQLinkOpen(int dbid,
      [MarshalAs(UnmanagedType.Bool)] bool isReadOnly);
    
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQLinkClose(int linkQuery);
    
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQLinkHasEntry(int linkQuery, int layLink);
    
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQLinkGetNameF(int linkQuery, int layLink,
      StringBuilder layName_sb, int layName_max);
    
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQLinkGetFolderF(int linkQuery, int layLink,
      StringBuilder folder_sb, int folder_max);
    
    /// <summary>
    /// Two output buffers share one call, and each has its own size argument: aliasName_max bounds
    /// aliasName_sb and relPath_max bounds relPath_sb.
    /// </summary>
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQLinkGetAliasF(int linkQuery, int layLink,
      StringBuilder aliasName_sb, int aliasName_max, StringBuilder relPath_sb,
      int relPath_max);
    
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQLinkSetAlias(int linkQuery, int layLink,
      string aliasName, string relPath);
    
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQLinkGetExtent(int linkQuery, int layLink,
      out double loX, out double loY, out double hiX, out double hiY);

    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQLinkGetSize(int linkQuery, int layLink,
      out int size);

    /// <summary>
    /// The returned layQuery holds a current record chosen by the MoveFirst, MoveLast, MoveNext and
    /// MovePrev calls, and CFQLayerHasCurrentRecord reports whether that record exists before the
    /// Get and Set calls read or change it.
    /// </summary>
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQLayerOpen(int dbid,
      [MarshalAs(UnmanagedType.Bool)] bool isReadOnly,
      string layFilter, string aliasFilter);
    
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQLayerClose(int layQuery);
    
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQLayerHasCurrentRecord(int layQuery);
    
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQLayerMoveFirst(int layQuery);
    
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQLayerMoveLast(int layQuery);
    
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQLayerMoveNext(int layQuery);
    
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQLayerMovePrev(int layQuery);
    
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQLayerGetLinkNumber(int layQuery, out int layLink);
    
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQLayerGetNameF(int layQuery,
      StringBuilder layName_sb, int layName_max);
    
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQLayerGetFolderF(int layQuery,
      StringBuilder folder_sb, int folder_max);
    
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQLayerGetAliasF(int layQuery,
      StringBuilder aliasName_sb, int aliasName_max, StringBuilder relPath_sb,
      int relPath_max);

    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQLayerSetAlias(int layQuery, string aliasName,
      string relPath);
    
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQLayerGetExtent(int layQuery,
      out double loX, out double loY, out double hiX, out double hiY);

    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQLayerGetSize(int layQuery, out int size);

    /// <summary>
    /// Alias queries take both a name filter and an AliasName kind, and the returned aliasQuery is
    /// used in the same cursor style as layer queries until CFQAliasClose.
    /// </summary>
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQAliasOpen(int dbid,
      [MarshalAs(UnmanagedType.Bool)] bool isReadOnly,
      string aliasFilter, AliasName aliasType);
    
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQAliasClose(int aliasQuery);
    
    /// <summary>
    /// Only the query handle is passed, so removal acts through the query's position rather than by
    /// naming an alias.
    /// </summary>
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQAliasRemove(int aliasQuery);
    
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQAliasHasCurrentRecord(int aliasQuery);
    
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQAliasMoveFirst(int aliasQuery);
    
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQAliasMoveLast(int aliasQuery);
    
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQAliasMoveNext(int aliasQuery);
    
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQAliasMovePrev(int aliasQuery);
    
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQAliasGetNameF(int aliasQuery,
      StringBuilder aliasName_sb, int aliasName_max);
    
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQAliasSetName(int aliasQuery, string aliasName);
    
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQAliasGetPathF(int aliasQuery,
      StringBuilder path_sb, int path_max);
    
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQAliasSetPath(int aliasQuery, string path);
    
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQAliasGetExpandable(int aliasQuery,
      [MarshalAs(UnmanagedType.Bool)] out bool expandable);
    
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQAliasSetExpandable(int aliasQuery,
      [MarshalAs(UnmanagedType.Bool)] bool expandable);
    
    /// <summary>
    /// Modified and creation times come back as a single double through the out argument, by link
    /// for link queries and from the current record for layer queries.
    /// </summary>
    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQLinkGetModifiedDate(int linkQuery, int layLink,
      out double modified);

    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQLinkGetCreationDate(int linkQuery, int layLink,
      out double modified);

    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQLayerGetModifiedDate(int layQuery,
      out double modified);

    [DllImport("mgdsfiler10.dll")]
    public static extern int CFQLayerGetCreationDate(int layQuery,
      out double modified);

  }
}

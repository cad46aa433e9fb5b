/*
 * Exposes a native API, reached through M_CF, as static .NET methods that turn its integer status
 * codes into exceptions or Boolean results and its character buffers into strings. Most wrappers
 * call one M_CF function and treat a status of 0 as failure, or -1 for calls that return an id or
 * a three-state value; they then call ApiErrorException, which throws CFException. String outputs
 * go through a StringBuilder sized by a constant or a literal, and most calls also pass that
 * builder's Capacity. The metafile methods convert a Rectangle to RECT, get a native handle and
 * wrap it in a Metafile with a placeable header. Open and create calls return integer ids that the
 * matching get, set, move and close calls take as their first argument.
 */
using System;
using System.Text;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace Dravarel.MGDS
{
	//
	// Rectangle structure for metafile functions
	//
	[StructLayout (LayoutKind.Sequential)]
	internal struct RECT
	{
		/// <summary>
		/// The four Int32 fields are marshalled in declaration order because of
		/// LayoutKind.Sequential, so left, top, right, bottom is the layout native code reads;
		/// reordering or retyping them changes what the M_CF metafile calls receive.
		/// </summary>
		private int left;
		private int top;
		private int right;
		private int bottom;

		/// <summary>
		/// Right and Bottom of a Rectangle are X+Width and Y+Height, so Rectangle(10, 20, 100, 50)
		/// gives left 10, top 20, right 110 and bottom 70. The argument is passed by reference and
		/// is only read.
		/// </summary>
		public RECT([In] ref System.Drawing.Rectangle r)
		{
			left   = r.Left;
			top    = r.Top;
			right  = r.Right;
			bottom = r.Bottom;
		}

		/// <summary>
		/// Reverses the constructor through FromLTRB, which derives Width as right-left and Height
		/// as bottom-top, so left 10, right 110 gives a width of 100.
		/// </summary>
		public System.Drawing.Rectangle ToRectangle()
		{
			return System.Drawing.Rectangle.FromLTRB (left, top, right, bottom);
		}
	}

	//
	// CF interface wrapper functions
	//
	public class CF
	{
		//
		// Exception raised by the wrapped functions
		//
		public class CFException : ApiException
		{
			/// <summary>
			/// The constructor is internal, so only this assembly creates the exception; msg and fn
			/// go unchanged to ApiException.
			/// </summary>
			internal CFException (string msg, string fn) : base(msg, fn) {}
		}

		//
		// Private constructor - purely static methods only
		//
		private CF() {}

		//
		// Buffer size constants
		//
		private const Int32 MB_MAX_LEN           = 5;
		/// <summary>
		/// These are StringBuilder capacities, counted in characters on the managed side. Each
		/// wrapper that fills a layer name, label, alias or folder creates its builder with one of
		/// them, and most of those also pass the builder's Capacity to the native call as the
		/// buffer limit.
		/// </summary>
		private const Int32 LAYER_NAME_BUFSIZE   = 1281;
		private const Int32 INCLUSION_LIST_BUFSIZE = 20001;
		private const Int32 LABEL_BUFSIZE        = 636;
		private const Int32 OBJECT_NAME_BUFSIZE  = 1281;
		private const Int32 STYLE_NAME_BUFSIZE   = 1281;
		private const Int32 MNEM_BUFSIZE         = 1281;
		private const Int32 MNEM_PROMPT_BUFSIZE  = 1276;
		private const Int32 MNEM_WORDLIST_BUFSIZE= 1276;
		private const Int32 WIN_MAX_PATH         = 1281;

		/// <summary>
		/// General-purpose sizes. Of these, the shown code uses only SMALL_BUFSIZE (128), for the
		/// GUID buffer.
		/// </summary>
		private const Int32 LONG_BUFSIZE         = 65536;
		private const Int32 MEDIUM_BUFSIZE       = 1024;
		private const Int32 SMALL_BUFSIZE        = 128;
		private const Int32 TINY_BUFSIZE         = 32;

		//
		// Exception generator for our wrapped functions
		//
		private static void ApiErrorException (string fn)
		{
			// Never returns normally. Callers check a status and call this, so the statements
			// after the check run only on success. The message text comes from IsiMessage.isiMsg
			// as a pointer, read as a UTF-16 string by PtrToStringUni; fn records which wrapper
			// failed.
			throw new CFException (Marshal.PtrToStringUni(IsiMessage.isiMsg (IsiMessage.IDS_ISI_CADFILER_APP_ERROR)), fn);
		}

		//
		// Metafile functions
		//
	public static void GetObjectMetaFile (Int32 fileID, Int32 layLink, Int32 objLink,
                                          string mfname, System.Drawing.Rectangle mfRect, out System.Drawing.Imaging.Metafile hMeta)
		{
			// The RECT copy of mfRect is what the native call receives. The placeable header is
			// built from mfRect itself, not from r after the call. Each edge is cast to Int16, so
			// values outside -32768..32767 wrap: a Right of 40000 becomes -25536. Inch = 1440
			// declares 1440 logical units per inch (twips) in the placeable WMF header. A status
			// of 0 throws before pMeta is used.
			IntPtr pMeta;			
			RECT r = new RECT(ref mfRect);
			int ok = M_CF.CFGetObjectMetaFile (fileID, layLink, objLink, mfname, ref r, out pMeta);
			if (ok == 0)
				ApiErrorException ("CF.GetObjectMetaFile");
			System.Drawing.Imaging.WmfPlaceableFileHeader WmfHeader = new System.Drawing.Imaging.WmfPlaceableFileHeader();
			WmfHeader.BboxLeft = (Int16) mfRect.Left;
			WmfHeader.BboxBottom = (Int16) mfRect.Bottom;
			WmfHeader.BboxRight = (Int16) mfRect.Right;
			WmfHeader.BboxTop = (Int16) mfRect.Top;
			WmfHeader.Inch = 1440; 

			hMeta = new System.Drawing.Imaging.Metafile (pMeta, WmfHeader);
		}

	public static void GetManFileMetaFile (string filename, string mfname, string layFilter,
                                           string objFilter, System.Drawing.Rectangle mfRect, out System.Drawing.Imaging.Metafile hMeta)
		{
			// Same conversion as GetObjectMetaFile. Here the source is named by a file name with
			// layer and object filter strings, rather than an open fileID with layer and object
			// links.
			IntPtr pMeta;
			RECT r = new RECT(ref mfRect);
			int ok = M_CF.CFGetManFileMetaFile (filename, mfname, layFilter, objFilter, ref r, out pMeta);
			if (ok == 0)
				ApiErrorException ("CF.GetManFileMetaFile");
			System.Drawing.Imaging.WmfPlaceableFileHeader WmfHeader = new System.Drawing.Imaging.WmfPlaceableFileHeader();
			WmfHeader.BboxLeft = (Int16) mfRect.Left;
			WmfHeader.BboxBottom = (Int16) mfRect.Bottom;
			WmfHeader.BboxRight = (Int16) mfRect.Right;
			WmfHeader.BboxTop = (Int16) mfRect.Top;
			WmfHeader.Inch = 1440; 

			hMeta = new System.Drawing.Imaging.Metafile (pMeta, WmfHeader);
		}

	public static void GetWndFileMetaFile (string prjdir, string filename, string mfname, string layFilter,
                                           string objFilter, System.Drawing.Rectangle mfRect, out System.Drawing.Imaging.Metafile hMeta)
		{
			// Same pattern, but the native call receives the project directory and window file
			// name together with the layer and object filters.
			IntPtr pMeta;
			RECT r = new RECT(ref mfRect);
			int ok = M_CF.CFGetWndFileMetaFile (prjdir, filename, mfname, layFilter, objFilter, ref r, out pMeta);
			if (ok == 0)
				ApiErrorException ("CF.GetWndFileMetaFile");
			System.Drawing.Imaging.WmfPlaceableFileHeader WmfHeader = new System.Drawing.Imaging.WmfPlaceableFileHeader();
			WmfHeader.BboxLeft = (Int16) mfRect.Left;
			WmfHeader.BboxBottom = (Int16) mfRect.Bottom;
			WmfHeader.BboxRight = (Int16) mfRect.Right;
			WmfHeader.BboxTop = (Int16) mfRect.Top;
			WmfHeader.Inch = 1440; 

			hMeta = new System.Drawing.Imaging.Metafile (pMeta, WmfHeader);
		}

	public static void GetLyrFileMetaFile (string prjdir, Int32 layLink, string mfname, string objFilter,
                                           System.Drawing.Rectangle mfRect, out System.Drawing.Imaging.Metafile hMeta)
		{
			// Same pattern; the content is selected by a project directory, a single layer link
			// and an object filter.
			IntPtr pMeta;			
			RECT r = new RECT(ref mfRect);
			int ok = M_CF.CFGetLyrFileMetaFile (prjdir, layLink, mfname, objFilter, ref r, out pMeta);
			if (ok == 0)
				ApiErrorException ("CF.GetLyrFileMetaFile");
			System.Drawing.Imaging.WmfPlaceableFileHeader WmfHeader = new System.Drawing.Imaging.WmfPlaceableFileHeader();
			WmfHeader.BboxLeft = (Int16) mfRect.Left;
			WmfHeader.BboxBottom = (Int16) mfRect.Bottom;
			WmfHeader.BboxRight = (Int16) mfRect.Right;
			WmfHeader.BboxTop = (Int16) mfRect.Top;
			WmfHeader.Inch = 1440; 

			hMeta = new System.Drawing.Imaging.Metafile (pMeta, WmfHeader);
		}

	public static void GetLyrFilenameMetaFile (string filename, string mfname, string objFilter,
                                               System.Drawing.Rectangle mfRect, out System.Drawing.Imaging.Metafile hMeta)
		{
			// Same pattern, with the layer given by file name and filtered by objFilter.
			IntPtr pMeta;			
			RECT r = new RECT(ref mfRect);
			int ok = M_CF.CFGetLyrFilenameMetaFile (filename, mfname, objFilter, ref r, out pMeta);
			if (ok == 0)
				ApiErrorException ("CF.GetLyrFilenameMetaFile");
			System.Drawing.Imaging.WmfPlaceableFileHeader WmfHeader = new System.Drawing.Imaging.WmfPlaceableFileHeader();
			WmfHeader.BboxLeft = (Int16) mfRect.Left;
			WmfHeader.BboxBottom = (Int16) mfRect.Bottom;
			WmfHeader.BboxRight = (Int16) mfRect.Right;
			WmfHeader.BboxTop = (Int16) mfRect.Top;
			WmfHeader.Inch = 1440; 

			hMeta = new System.Drawing.Imaging.Metafile (pMeta, WmfHeader);
		}

	public static void GetWindowMetaFile (string docname, string wndname, string mfname,
                                          System.Drawing.Rectangle mfRect, out System.Drawing.Imaging.Metafile hMeta)
		{
			// Same pattern; the source is identified by a document name and a window name rather
			// than by files or links.
			IntPtr pMeta;
			RECT r = new RECT(ref mfRect);
			int ok = M_CF.CFGetWindowMetaFile (docname, wndname, mfname, ref r, out pMeta);
			if (ok == 0)
				ApiErrorException ("CF.GetWindowMetaFile");
			System.Drawing.Imaging.WmfPlaceableFileHeader WmfHeader = new System.Drawing.Imaging.WmfPlaceableFileHeader();
			WmfHeader.BboxLeft = (Int16) mfRect.Left;
			WmfHeader.BboxBottom = (Int16) mfRect.Bottom;
			WmfHeader.BboxRight = (Int16) mfRect.Right;
			WmfHeader.BboxTop = (Int16) mfRect.Top;
			WmfHeader.Inch = 1440; 

			hMeta = new System.Drawing.Imaging.Metafile (pMeta, WmfHeader);
		}

		//
		// Application control functions
		//
		public static void Initialise()
		{
			// A status of 0 from the native initialise call is raised as CFException; any other
			// value is treated as success.
			Int32 ok = M_CF.CFInitialise();
			if (ok == 0)
				ApiErrorException ("CF.Initialise");
		}
		
		public static void Shutdown()
		{
			// Uses the same zero-means-failure rule as Initialise.
			Int32 ok = M_CF.CFShutdown();
			if (ok == 0)
				ApiErrorException ("CF.Shutdown");
		}

		//
		// Manifest management functions
		//
		public static Int32 OpenManFile (string manFileName)
		{
			// Failure is signalled by -1, not 0, so 0 is a valid file id here. The returned id is
			// what CloseManFile, FindFirstObject and FindNextObject take as fileID.
			Int32 fileID = M_CF.CFOpenManFile (manFileName);
			if (fileID == -1)
				ApiErrorException ("CF.OpenManFile");
			return fileID;
		}
		
		public static void CloseManFile (Int32 fileID)
		{
			// Only the status is checked. The id passed in is not validated on the managed side.
			Int32 ok = M_CF.CFCloseManFile (fileID);
			if (ok == 0)
				ApiErrorException ("CF.CloseManFile");
		}

		public static Boolean FindFirstObject (Int32 fileID,
											   FindObject flags,
											   ref string layName,
											   ref Int32 layLink,
											   ref string objName,
											   ref Int32 objLink)
		{
			// StringBuilder(string, capacity) seeds each buffer with the caller's current name, so
			// layName and objName are inputs as well as outputs. A null name seeds an empty
			// buffer. Both strings are overwritten from the buffers even when the native call
			// returns 0, and that case yields false rather than an exception.
			StringBuilder layNameBuf = new StringBuilder (layName, CF.LAYER_NAME_BUFSIZE);
			StringBuilder objNameBuf = new StringBuilder (objName, OBJECT_NAME_BUFSIZE);
			Int32 ok = M_CF.CFFindFirstObjectF (fileID, flags,
												layNameBuf, ref layLink,
												objNameBuf, ref objLink);
			layName = layNameBuf.ToString();
			objName = objNameBuf.ToString();
			return ok != 0;
		}
		
		public static Boolean FindNextObject (Int32 fileID,
											  out string layName,
											  out Int32 layLink,
											  out string objName,
											  out Int32 objLink)
		{
			// Unlike FindFirstObject, the buffers start empty, no flags are passed and no capacity
			// argument is given. fileID is the only context handed to the native call, and a zero
			// result comes back as false.
			StringBuilder layNameBuf = new StringBuilder(LAYER_NAME_BUFSIZE);
			StringBuilder objNameBuf = new StringBuilder(OBJECT_NAME_BUFSIZE);
			Int32 ok = M_CF.CFFindNextObjectF (fileID,
											   layNameBuf,
											   out layLink,
											   objNameBuf,
											   out objLink);
			layName = layNameBuf.ToString();
			objName = objNameBuf.ToString();				
			return ok != 0;
		}

		public static Int32 FindFirstPrjLayer (string dbName, string layName, string mnem, string mnemval)
		{
			// The native result is returned as is, with no -1 or 0 check, so the caller must
			// interpret it.
			return M_CF.CFFindFirstPrjLayer (dbName, layName, mnem, mnemval);
		}

		public static Int32 FindNextPrjLayer ()
		{
			// Takes no arguments, so whatever it continues from is held on the native side; the
			// result is returned unchecked.
			return M_CF.CFFindNextPrjLayer ();
		}
			
		//
		// Project Database functions
		//

		public static Boolean IsLayerOwned (string dbName, Int32 llink)
		{
			// Three-way result: -1 throws, 0 gives false and any other value gives true.
			Int32 ok = M_CF.CFIsLayerOwned (dbName, llink);
			if (ok == -1)
				ApiErrorException ("CF.IsLayerOwned");
			return ok != 0;
		}


		//
		// Window File Management functions
		//
		public static Int32 OpenWndFile (string wndFileName)
		{
			// Same -1 failure convention as OpenManFile; the id is what CloseWndFile and the
			// GetWndPhase calls take.
			Int32 fileID = M_CF.CFOpenWndFile (wndFileName);
			if (fileID == -1)
				ApiErrorException ("CF.OpenWndFile");
			return fileID;
		}

		public static void CloseWndFile (Int32 fileID)
		{
			// A status of 0 throws CFException.
			Int32 ok = M_CF.CFCloseWndFile (fileID);
			if (ok == 0)
				ApiErrorException ("CF.CloseWndFile");
		}
	
		public static Boolean GetWndPhaseFirst (Int32 fileID,
												out Int32 llink,
												out string phaseLabel)
		{
			// The builder's Capacity (636, as set by the constructor) tells the native side how
			// many characters it may write. A zero result returns false instead of throwing, so
			// the caller can use it to stop reading phases.
			StringBuilder sb = new StringBuilder (LABEL_BUFSIZE);
			Int32 ok = M_CF.CFGetWndPhaseFirstF (fileID, out llink, sb, sb.Capacity);
			phaseLabel = sb.ToString();
			return ok != 0;
		}
		
		public static Boolean GetWndPhaseNext (Int32 fileID,
											   out Int32 llink,
											   out string phaseLabel)
		{
			StringBuilder sb = new StringBuilder (LABEL_BUFSIZE);
			// Same buffer and false-on-zero handling as GetWndPhaseFirst.
			Int32 ok = M_CF.CFGetWndPhaseNextF (fileID, out llink, sb, sb.Capacity);
			phaseLabel = sb.ToString();
			return ok != 0;
		}

		public static void GetLayerNameFromLink (string dbName, Int32 llink, out string layName)
		{
			// layName is assigned only after the status check passes; on failure the method exits
			// through the exception.
			StringBuilder sb = new StringBuilder (LAYER_NAME_BUFSIZE);
			Int32 ok = M_CF.CFGetLayerNameFromLinkF (dbName, llink, sb, sb.Capacity);
			if (ok == 0)
				ApiErrorException ("CF.GetLayerNameFromLink");
			layName = sb.ToString();
		}

		public static void GetLayerLabelFromLink (string dbName, Int32 llink,
												  out string layLabel)
		{
			// The label buffer is LABEL_BUFSIZE (636), smaller than the 1281 used for layer names.
			StringBuilder sb = new StringBuilder (LABEL_BUFSIZE);
			Int32 ok = M_CF.CFGetLayerLabelFromLinkF (dbName, llink, sb, sb.Capacity);
			if (ok == 0)
				ApiErrorException ("CF.GetLayerLabelFromLink");
			layLabel = sb.ToString();
		}

		public static void GetWndLabel (string wndFile,
										out string wndLabel)
		{
			// Takes a window file name rather than an id from OpenWndFile.
			StringBuilder sb = new StringBuilder (LABEL_BUFSIZE);
			Int32 ok = M_CF.CFGetWndLabelF (wndFile, sb, sb.Capacity);
			if (ok == 0)
				ApiErrorException ("CF.GetWndLabel");
			wndLabel = sb.ToString();
		}

		//
		// Database Management functions
		//
		public static Int32 DBCreate (string dbFilename,
									  string dwVersion, string dbDescription)
		{
			// -1 means failure. The returned dbid is what the DBSystem, DBAlias, DBMakeAbsolute,
			// DBClose and Q*Open calls take.
			Int32 dbid = M_CF.CFDBCreate (dbFilename, dwVersion, dbDescription);
			if (dbid == -1)
				ApiErrorException ("CF.DBCreate");
			return dbid;
		}
		
		public static Int32 DBOpen (string dbFilename)
		{
			// Same -1 convention as DBCreate.
			Int32 dbid = M_CF.CFDBOpen (dbFilename);
			if (dbid == -1)
				ApiErrorException ("CF.DBOpen");
			return dbid;
		}
		
		public static void DBClose (Int32 dbid)
		{
			// Zero means failure here, unlike the -1 used by the open calls.
			Int32 ok = M_CF.CFDBClose (dbid);
			if (ok == 0)
				ApiErrorException ("CF.DBClose");
		}
		
		//
		// database property access functions
		//
		public static void DBSystemRangeGet (Int32 dbid,
											 out Int32 startLink,
											 out Int32 endLink,
											 out Boolean inEffect)
		{
			// All three out values are written by the native call; the wrapper only checks the
			// status afterwards.
			Int32 ok = M_CF.CFDBSystemRangeGet (dbid,
												out startLink, out endLink, out inEffect);
			if (ok == 0)
				ApiErrorException ("CF.DBSystemRangeGet");
		}
		public static void DBSystemRangeSet (Int32 dbid,
											 Int32 startLink,
											 Int32 endLink,
											 Boolean inEffect)
		{
			// Passes the range and the inEffect flag through unchanged. No check on the managed
			// side that startLink is at most endLink.
			Int32 ok = M_CF.CFDBSystemRangeSet (dbid, startLink, endLink, inEffect);
			if (ok == 0)
				ApiErrorException ("CF.DBSystemRangeSet");
		}

		public static void DBSystemNextLinkGet (Int32 dbid, out Int32 nextLink)
		{
			// Returns the value through the out parameter; a status of 0 throws.
			Int32 ok = M_CF.CFDBSystemNextLinkGet (dbid, out nextLink);
			if (ok == 0)
				ApiErrorException ("CF.DBSystemNextLinkGet");
		}
		
		public static void DBSystemVersionGet (Int32 dbid, out string dbVersion)
		{
			// Uses a literal 8192-character buffer rather than one of the named constants.
			StringBuilder sb = new StringBuilder (8192);
			Int32 ok = M_CF.CFDBSystemVersionGetF (dbid, sb, sb.Capacity);
			if (ok == 0)
				ApiErrorException ("CF.DBSystemVersionGet");
			dbVersion = sb.ToString();
		}
		
		public static void DBSystemDescriptionGet (Int32 dbid, out string dbDescription)
		{
			StringBuilder sb = new StringBuilder (8192);
			// Same 8192-character buffer and status handling as DBSystemVersionGet.
			Int32 ok = M_CF.CFDBSystemDescriptionGetF (dbid, sb, sb.Capacity);
			if (ok == 0)
				ApiErrorException ("CF.DBSystemDescriptionGet");
			dbDescription = sb.ToString();
		}
			
		public static void DBSystemDescriptionSet (Int32 dbid, string dbDescription)
		{
			// The description is passed straight to native code with no length check here.
			Int32 ok = M_CF.CFDBSystemDescriptionSet (dbid, dbDescription);
			if (ok == 0)
				ApiErrorException ("CF.DBSystemDescriptionSet");
		}

		public static void DBSystemSearchPathGet (Int32 dbid, out string dbSearchPath)
		{
			// Same 8192-character buffer as the other DBSystem string getters.
			StringBuilder sb = new StringBuilder (8192);
			Int32 ok = M_CF.CFDBSystemSearchPathGetF (dbid, sb, sb.Capacity);
			if (ok == 0)
				ApiErrorException ("CF.DBSystemSearchPathGet");
			dbSearchPath = sb.ToString();
		}
		
		public static void DBSystemSearchPathSet (Int32 dbid, string dbSearchPath)
		{
			// A zero status throws CFException.
			Int32 ok = M_CF.CFDBSystemSearchPathSet (dbid, dbSearchPath);
			if (ok == 0)
				ApiErrorException ("CF.DBSystemSearchPathSet");
		}

		public static void DBSystemGUIDGet (Int32 dbid, out string dbGuid)
		{
			// The GUID text is read into a 128-character buffer (SMALL_BUFSIZE).
			StringBuilder sb = new StringBuilder (SMALL_BUFSIZE);
			Int32 ok = M_CF.CFDBSystemGUIDGetF (dbid, sb, sb.Capacity);
			if (ok == 0)
				ApiErrorException ("CF.DBSystemGUIDGet");
			dbGuid = sb.ToString();
		}

		public static void DBSystemOriginGet (Int32 dbid, out double orgx, out double orgy, out double orgz)
		{
			// The three coordinates are filled by the native call; a status of 0 throws.
			Int32 ok = M_CF.CFDBSystemOriginGet (dbid, out orgx, out orgy, out orgz);
			if (ok == 0)
				ApiErrorException ("CF.DBSystemOriginGet");
		}

		public static void DBSystemOriginSet (Int32 dbid, double orgx, double orgy, double orgz)
		{
			// Passes the three doubles through unchanged.
			Int32 ok = M_CF.CFDBSystemOriginSet (dbid, orgx, orgy, orgz);
			if (ok == 0)
				ApiErrorException ("CF.DBSystemOriginSet");
		}

		public static void DBAliasAdd (Int32 dbid, string aliasName, AliasName aliasType, Boolean expandable, string physical)
		{
			// aliasType and expandable are forwarded as given; a zero status throws.
			Int32 ok = M_CF.CFDBAliasAdd (dbid, aliasName, aliasType, expandable, physical);
			if (ok == 0)
				ApiErrorException ("CF.DBAliasAdd");
		}

		public static void DBAliasDeref (Int32 dbid, string aliasName, AliasName aliasType, out Boolean expandable, out string physical)
		{
			// Reads expandable through the out parameter and the physical path into an
			// 8192-character buffer. The path string is built only after a successful status.
			StringBuilder sb = new StringBuilder(8192);
			Int32 ok = M_CF.CFDBAliasDerefF (dbid, aliasName, aliasType, out expandable, sb, sb.Capacity);
			if (ok == 0)
				ApiErrorException ("CF.DBAliasDeref");
			physical = sb.ToString();
		}


		public static void DBMakeAbsolute (Int32 dbid, string fileName, out string physical)
		{
			// Uses the same 8192-character buffer and pattern as DBAliasDeref, without an alias
			// type.
			StringBuilder sb = new StringBuilder(8192);
			Int32 ok = M_CF.CFDBMakeAbsoluteF (dbid, fileName, sb, sb.Capacity);
			if (ok == 0)
				ApiErrorException ("CF.DBMakeAbsolute");
			physical = sb.ToString();
		}

		//
		// Query Management functions
		//

		//
		// Link iterator functions
		//
		public static Int32 QLinkOpen (Int32 dbid, Boolean isReadOnly)
		{
			// -1 means failure. The query id is what the QLink calls and QLinkClose take.
			Int32 linkQuery = M_CF.CFQLinkOpen (dbid, isReadOnly);
			if (linkQuery == -1)
				ApiErrorException ("CF.QLinkOpen");
			return linkQuery;
		}
		
		public static void QLinkClose (Int32 linkQuery)
		{
			// A zero status throws CFException.
			Int32 ok = M_CF.CFQLinkClose (linkQuery);
			if (ok == 0)
				ApiErrorException ("CF.QLinkClose");
		}
		
		public static Boolean QLinkHasEntry (Int32 linkQuery, Int32 layLink)
		{
			// No failure check: any zero result, error or not, is reported as false.
			Int32 ok = M_CF.CFQLinkHasEntry (linkQuery, layLink);
			return ok != 0;
		}

		public static void QLinkGetName (Int32 linkQuery, Int32 layLink, out string layName)
		{
			StringBuilder sb = new StringBuilder (LAYER_NAME_BUFSIZE);
			// The name is read into a 1281-character buffer; a zero status throws before it is
			// read.
			Int32 ok = M_CF.CFQLinkGetNameF (linkQuery, layLink, sb, sb.Capacity);
			if (ok == 0)
				ApiErrorException ("CF.QLinkGetName");
			layName = sb.ToString();
		}
		
		public static void QLinkGetFolder (Int32 linkQuery, Int32 layLink, out string folder)
		{
			StringBuilder sb = new StringBuilder (LAYER_NAME_BUFSIZE);
			// Folder text shares the layer-name buffer size, 1281.
			Int32 ok = M_CF.CFQLinkGetFolderF (linkQuery, layLink, sb, sb.Capacity);
			if (ok == 0)
				ApiErrorException ("CF.QLinkGetFolder");
			folder = sb.ToString();
		}
		
		public static void QLinkGetAlias (Int32 linkQuery, Int32 layLink, out string aliasName, out string relPath)
		{
			StringBuilder sb1 = new StringBuilder (LAYER_NAME_BUFSIZE);
			StringBuilder sb2 = new StringBuilder (LAYER_NAME_BUFSIZE);
			// Each output has its own 1281-character buffer and its own capacity argument, and
			// both strings are read only after a successful status.
			Int32 ok = M_CF.CFQLinkGetAliasF (linkQuery, layLink, sb1, sb1.Capacity, sb2, sb2.Capacity);
			if (ok == 0)
				ApiErrorException ("CF.QLinkGetAlias");
			aliasName = sb1.ToString();
			relPath = sb2.ToString();
		}
		
		public static void QLinkSetAlias (Int32 linkQuery, Int32 layLink, string aliasName, string relPath)
		{
			// Both strings are forwarded unchanged.
			Int32 ok = M_CF.CFQLinkSetAlias (linkQuery, layLink, aliasName, relPath);
			if (ok == 0)
				ApiErrorException ("CF.QLinkSetAlias");
		}
		
		public static void QLinkGetExtent (Int32 linkQuery, Int32 layLink,
										   out double loX, out double loY, out double hiX, out double hiY)
		{
			// The four extent values are filled by the native call, then the status is checked.
			Int32 ok = M_CF.CFQLinkGetExtent (linkQuery, layLink, out loX, out loY, out hiX, out hiY);
			if (ok == 0)
				ApiErrorException ("CF.QLinkGetExtent");
		}
				
		public static void QLinkGetSize (Int32 linkQuery, Int32 layLink, out Int32 size)
		{
			// A zero status throws CFException.
			Int32 ok = M_CF.CFQLinkGetSize (linkQuery, layLink, out size);
			if (ok == 0)
				ApiErrorException ("CF.QLinkGetSize");
		}

		//
		// Layer iterator functions
		//
		public static Int32 QLayerOpen (Int32 dbid, Boolean isReadOnly,
										string layFilter, string aliasFilter)
		{
			// -1 means failure. The filters are forwarded as given, and the returned id drives the
			// QLayer move and get calls until QLayerClose.
			Int32 layQuery = M_CF.CFQLayerOpen (dbid, isReadOnly, layFilter, aliasFilter);
			if (layQuery == -1)
				ApiErrorException ("CF.QLayerOpen");
			return layQuery;
		}
		
		public static void QLayerClose (Int32 layQuery)
		{
			// A zero status throws CFException.
			Int32 ok = M_CF.CFQLayerClose (layQuery);
			if (ok == 0)
				ApiErrorException ("CF.QLayerClose");
		}
		
		public static Boolean QLayerHasCurrentRecord (Int32 layQuery)
		{
			// Like the move calls below, this reports zero as false and never throws.
			Int32 ok = M_CF.CFQLayerHasCurrentRecord (layQuery);
			return ok != 0;
		}
		
		public static Boolean QLayerMoveFirst (Int32 layQuery)
		{
			// A false result from a move is returned to the caller, not raised, so it can end a
			// traversal.
			Int32 ok = M_CF.CFQLayerMoveFirst (layQuery);
			return ok != 0;
		}
		
		public static Boolean QLayerMoveLast (Int32 layQuery)
		{
			// Same false-on-zero rule as QLayerMoveFirst.
			Int32 ok = M_CF.CFQLayerMoveLast (layQuery);
			return ok != 0;
		}
		
		public static Boolean QLayerMoveNext (Int32 layQuery)
		{
			// Same false-on-zero rule as QLayerMoveFirst.
			Int32 ok = M_CF.CFQLayerMoveNext (layQuery);
			return ok != 0;
		}
		
		public static Boolean QLayerMovePrev (Int32 layQuery)
		{
			// Same false-on-zero rule as QLayerMoveFirst.
			Int32 ok = M_CF.CFQLayerMovePrev (layQuery);
			return ok != 0;
		}
		
		public static void QLayerGetLinkNumber (Int32 layQuery, out Int32 layLink)
		{
			// A zero status throws CFException.
			Int32 ok = M_CF.CFQLayerGetLinkNumber (layQuery, out layLink);
			if (ok == 0)
				ApiErrorException ("CF.QLayerGetLinkNumber");
		}
		
		public static void QLayerGetName (Int32 layQuery, out string layName)
		{
			// Same layer-name buffer handling as QLinkGetName, keyed only by the query id.
			StringBuilder sb = new StringBuilder (LAYER_NAME_BUFSIZE);
			Int32 ok = M_CF.CFQLayerGetNameF (layQuery, sb, sb.Capacity);
			if (ok == 0)
				ApiErrorException ("CF.QLayerGetName");
			layName = sb.ToString();
		}
		
		public static void QLayerGetFolder (Int32 layQuery, out string folder)
		{
			StringBuilder sb = new StringBuilder (LAYER_NAME_BUFSIZE);
			// Folder text is read into a 1281-character buffer.
			Int32 ok = M_CF.CFQLayerGetFolderF (layQuery, sb, sb.Capacity);
			if (ok == 0)
				ApiErrorException ("CF.QLayerGetFolder");
			folder = sb.ToString();
		}
		
		public static void QLayerGetAlias (Int32 layQuery, out string aliasName, out string relPath)
		{
			StringBuilder sb1 = new StringBuilder (LAYER_NAME_BUFSIZE);
			StringBuilder sb2 = new StringBuilder (LAYER_NAME_BUFSIZE);
			// Two separate 1281-character buffers, each passed with its own capacity.
			Int32 ok = M_CF.CFQLayerGetAliasF (layQuery, sb1, sb1.Capacity, sb2, sb2.Capacity);
			if (ok == 0)
				ApiErrorException ("CF.QLayerGetAlias");
			aliasName = sb1.ToString();
			relPath = sb2.ToString();
		}
		
		public static void QLayerSetAlias (Int32 layQuery, string aliasName, string relPath)
		{
			// Both strings are forwarded unchanged.
			Int32 ok = M_CF.CFQLayerSetAlias (layQuery, aliasName, relPath);
			if (ok == 0)
				ApiErrorException ("CF.QLayerSetAlias");
		}
		
		public static void QLayerGetExtent (Int32 layQuery,
											out double loX, out double loY, out double hiX, out double hiY)
		{
			// The four extent values are filled by the native call, then the status is checked.
			Int32 ok = M_CF.CFQLayerGetExtent (layQuery, out loX, out loY, out hiX, out hiY);
			if (ok == 0)
				ApiErrorException ("CF.QLayerGetExtent");
		}
				
		public static void QLayerGetSize (Int32 layQuery, out Int32 size)
		{
			// A zero status throws CFException.
			Int32 ok = M_CF.CFQLayerGetSize (layQuery, out size);
			if (ok == 0)
				ApiErrorException ("CF.QLayerGetSize");
		}

		//
		// Alias iterator functions
		//
		public static Int32 QAliasOpen (Int32 dbid, Boolean isReadOnly,
										string aliasFilter, AliasName aliasType)
		{
			// Same -1 convention as the other query opens; aliasType narrows the query alongside
			// aliasFilter.
			Int32 aliasQuery = M_CF.CFQAliasOpen (dbid, isReadOnly,
												  aliasFilter, aliasType);
			if (aliasQuery == -1)
				ApiErrorException ("CF.QAliasOpen");
			return aliasQuery;
		}
		
		public static void QAliasClose (Int32 aliasQuery)
		{
			// A zero status throws CFException.
			Int32 ok = M_CF.CFQAliasClose (aliasQuery);
			if (ok == 0)
				ApiErrorException ("CF.QAliasClose");
		}
		
		public static void QAliasRemove (Int32 aliasQuery)
		{
			// Takes only the query id; a zero status throws.
			Int32 ok = M_CF.CFQAliasRemove (aliasQuery);
			if (ok == 0)
				ApiErrorException ("CF.QAliasRemove");
		}
		
		public static Boolean QAliasHasCurrentRecord (Int32 aliasQuery)
		{
			// Zero becomes false with no exception, matching the layer iterator.
			Int32 ok = M_CF.CFQAliasHasCurrentRecord (aliasQuery);
			return ok != 0;
		}
		
		public static Boolean QAliasMoveFirst (Int32 aliasQuery)
		{
			// A false result is returned, not raised.
			Int32 ok = M_CF.CFQAliasMoveFirst (aliasQuery);
			return ok != 0;
		}
		
		public static Boolean QAliasMoveLast (Int32 aliasQuery)
		{
			// Same false-on-zero rule as QAliasMoveFirst.
			Int32 ok = M_CF.CFQAliasMoveLast (aliasQuery);
			return ok != 0;
		}
		
		public static Boolean QAliasMoveNext (Int32 aliasQuery)
		{
			// Same false-on-zero rule as QAliasMoveFirst.
			Int32 ok = M_CF.CFQAliasMoveNext (aliasQuery);
			return ok != 0;
		}
		
		public static Boolean QAliasMovePrev (Int32 aliasQuery)
		{
			// Same false-on-zero rule as QAliasMoveFirst.
			Int32 ok = M_CF.CFQAliasMovePrev (aliasQuery);
			return ok != 0;
		}

		public static void QAliasGetName (Int32 aliasQuery, ref string aliasName)
		{
			// Seeds the buffer with the caller's current aliasName, as FindFirstObject does. A
			// null value starts it empty.
			StringBuilder sb = new StringBuilder (aliasName, LAYER_NAME_BUFSIZE);
			Int32 ok = M_CF.CFQAliasGetNameF (aliasQuery, sb, sb.Capacity);
			if (ok == 0)
				ApiErrorException ("CF.QAliasGetName");
			aliasName = sb.ToString();
		}
		
		public static void QAliasSetName (Int32 aliasQuery, string aliasName)
		{
			// The new name is forwarded unchanged.
			Int32 ok = M_CF.CFQAliasSetName (aliasQuery, aliasName);
			if (ok == 0)
				ApiErrorException ("CF.QAliasSetName");
		}
		
		public static void QAliasGetPath (Int32 aliasQuery, ref string path)
		{
			// Seeded from the caller's path like QAliasGetName, and limited to 1281 characters.
			StringBuilder sb = new StringBuilder (path, LAYER_NAME_BUFSIZE);
			Int32 ok = M_CF.CFQAliasGetPathF (aliasQuery, sb, sb.Capacity);
			if (ok == 0)
				ApiErrorException ("CF.QAliasGetPath");
			path = sb.ToString();
		}
		
		public static void QAliasSetPath (Int32 aliasQuery, string path)
		{
			// A zero status throws CFException.
			Int32 ok = M_CF.CFQAliasSetPath (aliasQuery, path);
			if (ok == 0)
				ApiErrorException ("CF.QAliasSetPath");
		}
		
		public static void QAliasGetExpandable (Int32 aliasQuery, out Boolean expandable)
		{
			// expandable is written by the native call before the status check.
			Int32 ok = M_CF.CFQAliasGetExpandable (aliasQuery, out expandable);
			if (ok == 0)
				ApiErrorException ("CF.QAliasGetExpandable");
		}
		
		public static void QAliasSetExpandable (Int32 aliasQuery, Boolean expandable)
		{
			// A zero status throws CFException.
			Int32 ok = M_CF.CFQAliasSetExpandable (aliasQuery, expandable);
			if (ok == 0)
				ApiErrorException ("CF.QAliasSetExpandable");
		}

		public static void QLinkGetModifiedDate (Int32 linkQuery, Int32 layLink, out DateTime modified)
		{
			double modDate;
			// The native side returns an OLE Automation date as a double. The whole part counts
			// days and the fraction is the time of day, so 0.5 more means twelve hours later.
			Int32 ok = M_CF.CFQLinkGetModifiedDate (linkQuery, layLink, out modDate);
			if (ok == 0)
				ApiErrorException ("CF.QLinkGetModifiedDate");
			
			// FromOADate throws ArgumentException for doubles outside the OLE Automation range, so
			// such a value surfaces as that exception rather than CFException.
			modified = DateTime.FromOADate (modDate);
		}

		public static void QLinkGetCreationDate (Int32 linkQuery, Int32 layLink, out DateTime modified)
		{
			// The out parameter is named modified but receives the creation date, converted the
			// same way as in QLinkGetModifiedDate.
			double createdDate;
			Int32 ok = M_CF.CFQLinkGetCreationDate (linkQuery, layLink, out createdDate);
			if (ok == 0)
				ApiErrorException ("CF.QLinkGetCreationDate");
			
			modified = DateTime.FromOADate (createdDate);
		}

		public static void QLayerGetModifiedDate (Int32 layQuery, out DateTime modified)
		{
			double modDate;
			// Same double-to-DateTime conversion as QLinkGetModifiedDate, keyed only by the layer
			// query.
			Int32 ok = M_CF.CFQLayerGetModifiedDate (layQuery, out modDate);
			if (ok == 0)
				ApiErrorException ("CF.QLayerGetModifiedDate");
			
			modified = DateTime.FromOADate (modDate);
		}
		public static void QLayerGetCreationDate (Int32 layQuery, out DateTime modified)
		{
			double createdDate;
			// As in QLinkGetCreationDate, the value placed in modified is the creation date.
			Int32 ok = M_CF.CFQLayerGetCreationDate (layQuery, out createdDate);
			if (ok == 0)
				ApiErrorException ("CF.QLayerGetCreationDate");
			
			modified = DateTime.FromOADate (createdDate);
		}

	}
}

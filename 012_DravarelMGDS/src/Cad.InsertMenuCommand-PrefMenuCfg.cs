using System;

namespace Dravarel.MGDS
{
	/// <summary>
	/// Cad - General API Interface
	/// </summary>
	public partial class Cad
	{
		/// <summary>
		/// Insert a new menu command in one of the first-level tree menus
		/// </summary>
		/// <param name="InsBefore">The name of the menu command before which the new command will be inserted.</param>
		/// <param name="NewItem">The name of the menu command to be inserted.</param>
		/// <param name="cmdline">The command line associated with the new menu item.</param>
		public static void InsertMenuCommand(string InsBefore, string NewItem, string cmdline)
		{
			// Clearing the engine's error state first keeps an error left over from an earlier
			// call from being reported against this one. Every wrapper here starts the same way,
			// so keep this call ahead of the native call whenever one is added or reordered.
			MCad.CadClearErrors();
			// Most engine calls in this class report failure with a status of 0 and success with
			// any other value. The wrappers that also return a value use their own codes, noted
			// where they occur.
			int status = MCad.CadInsertMenuCommand(InsBefore, NewItem, cmdline);
			if ( status == 0 )
			{
				// The error is turned into an exception named after the public method, so callers
				// see "Cad.InsertMenuCommand" rather than the native entry point.
				ApiErrorException("Cad.InsertMenuCommand");
			}
		}

		/// <summary>
		/// Determine if the current layer is owned by the current user.
		/// </summary>
		public static bool IsCurLayOwned()
		{
			MCad.CadClearErrors();
			// This call has three outcomes: -1 means failure, 0 means not owned, and any other
			// value means owned. Here 0 is a valid answer, not an error.
			int status = MCad.CadIsCurLayOwned();
			// Only -1 raises, so a status of 0 falls through and returns false instead of
			// throwing.
			if ( status == -1 )
			{
				ApiErrorException("Cad.IsCurLayOwned");
			}
			// Any status other than -1 and 0 counts as owned, not just 1.
			if ( status == 0 )
			{
				return false;
			}
			return true;
		}

		/// <summary>
		/// Determine if the current layer is a temp layer.
		/// </summary>
		public static bool IsCurLayTemp()
		{

			MCad.CadClearErrors();
			// The codes match IsCurLayOwned: -1 is an error, 0 is false and anything else is true.
			int status = MCad.CadIsCurLayTemp();
			if ( status == -1 )
			{
				ApiErrorException("Cad.IsCurLayTemp");
			}
			if ( status == 0 )
			{
				return false;
			}
			return true;
		}

		/// <summary>
		/// Checks the selected state of the current object.
		/// </summary>
		/// <returns>the selected state of the current object</returns>
		public static ObjectSelected IsCurObjSelected()
		{
			MCad.CadClearErrors();
			// A status of -1 is the failure code. Every other value is passed straight through as
			// an ObjectSelected member.
			int status = MCad.CadIsCurObjSelected();
			if ( status == -1 )
			{
				ApiErrorException("Cad.IsCurObjSelected");
			}
			// This cast does no range check. A status with no matching ObjectSelected member still
			// comes back as that number.
			return (ObjectSelected)status;
		}

		/// <summary>
		/// Whether the current primitive position is mirrored
		/// </summary>
		public static bool IsCurPriMirrored()
		{
			MCad.CadClearErrors();
			// Unlike most Is* wrappers, 0 is the failure code here. Only exactly 1 means
			// mirrored, and any other non-zero status returns false.
			int status = MCad.CadIsCurPriMirrored();
			if ( status == 0 )
			{
				ApiErrorException("Cad.IsCurPriMirrored");
			}
			return status == 1;
		}

		/// <summary>
		/// Checks the read-only state of the current primitive.
		/// </summary>
		/// <returns>read-only state of the current primitive</returns>
		public static Primitive IsCurPrimReadonly()
		{
			MCad.CadClearErrors();
			// A status of -1 is the failure code. Every other value is cast to Primitive
			// unchanged, so 0 is a valid result.
			int status = MCad.CadIsCurPrimReadonly();
			if ( status == -1 )
			{
				ApiErrorException("Cad.IsCurPrimReadonly");
			}
			return (Primitive)status;
		}

		/// <summary>
		/// Determine if the current primitive is selected for operations.
		/// </summary>
		/// <returns>true if selected, false otherwise </returns>
		public static bool IsCurPriSelected()
		{
			MCad.CadClearErrors();
			// A status of -1 raises. A status of 0 means not selected, and any other value means
			// selected.
			int status = MCad.CadIsCurPriSelected();
			if ( status == -1 )
			{
				ApiErrorException("Cad.IsCurPriSelected");
			}
			return status == 0 ? false : true;
		}

		/// <summary>
		/// Find out if an entity table has been loaded
		/// </summary>
		/// <returns>true if an entity table is loaded, false if not</returns>
		public static bool IsEntityTableLoaded()
		{
			MCad.CadClearErrors();
			// In this call 0 means failure and exactly 2 means loaded. Any other non-zero status,
			// such as 1, is reported as not loaded without throwing.
			int status = MCad.CadIsEntityTableLoaded();
			if ( status == 0 )
			{
				ApiErrorException("Cad.IsEntityTableLoaded");
			}
			return status == 2;
		}

		/// <summary>
		/// Check for an object being included in "inclusion" list. If included return true.
		/// </summary>
		/// <param name="objname">The object name.</param>
		/// <param name="inclusionlist">The list that contains the object names
		/// eg "LINE;ARC;ELLIPSE" </param>
		public static bool IsObjectIncluded(string objname, string inclusionlist)
		{
			MCad.CadClearErrors();
			// A status of -1 raises. A status of 0 means the name is absent from the list, and any
			// other value means it is present.
			int status = MCad.CadIsObjectIncluded(objname, inclusionlist);
			if ( status == -1 )
			{
				ApiErrorException("Cad.IsObjectIncluded");
			}
			return status == 0 ? false : true;
		}

		/// <summary>
		/// Find out if a style table has been loaded
		/// </summary>
		/// <returns>true if an style table is loaded, false if not</returns>
		public static bool IsStyleTableLoaded()
		{
			MCad.CadClearErrors();
			// The codes match IsEntityTableLoaded: 0 raises, exactly 2 means loaded and any other
			// value means not loaded.
			int status = MCad.CadIsStyleTableLoaded();
			if ( status == 0 )
			{
				ApiErrorException("Cad.IsStyleTableLoaded");
			}
			return status == 2;
		}

		/// <summary>
		/// Kill any active command forcibly, returning the system to rest.
		/// </summary>
		public static void KillInteractiveCmd()
		{
			MCad.CadClearErrors();
			int status = MCad.CadKillInteractiveCmd();
			if ( status == 0 )
			{
				ApiErrorException("Cad.KillInteractiveCmd");
			}
		}

		/// <summary>
		/// Retrieve the path for the layer
		/// </summary>
		/// <param name="llink">The layer link FWLINK found in layer header.</param>
		/// <param name="layPath">The layer's full path returned.</param>
		public static void LayerPathFromLink(int llink, out string layPath)
		{
			// The native call writes into this buffer and is given its capacity, so it knows how
			// many characters it may write. LONG_BUFSIZE therefore caps how long a returned path
			// can be.
			System.Text.StringBuilder result_sb = new System.Text.StringBuilder(LONG_BUFSIZE);

			MCad.CadClearErrors();
			// The capacity passed is the one set above. If the buffer size is changed, the value
			// the engine is told about changes with it.
			int status = MCad.CadLayerPathFromLinkF(llink, result_sb, result_sb.Capacity);
			if ( status == 0 )
			{
				ApiErrorException("Cad.LayerPathFromLink");
			}
			// Only the text the engine wrote comes back. A path longer than the buffer is limited
			// by what the engine fits into the capacity it was given.
			layPath = result_sb.ToString();
		}

		/// <summary>
		/// Retrieve the link for the layer specified by its path
		/// </summary>
		/// <param name="layPath">The full path of the layer.</param>
		public static int LayerLinkFromPath(string layPath)
		{
			MCad.CadClearErrors();
			// Here the status is the result itself: -1 means failure, and any other value is
			// returned to the caller as the layer link.
			int status = MCad.CadLayerLinkFromPath(layPath);
			if ( status == -1 )
			{
				ApiErrorException("Cad.LayerLinkFromPath");
			}
			// A return of 0 is not treated as an error here; it is handed back as a link.
			return status;
		}

		/// <summary>
		/// Get the next layer. Returns the layer name and its link.
		/// Used in conjunction with the LayerScanStart call.
		/// </summary>
		/// <param name="layername">Retrieved Layer Name</param>
		/// <param name="llink">Layer Link (FWLINK) located in layer header</param>
		/// <returns>true if there is a next layer, else false</returns>
		public static bool LayerNext(out string layername, out int llink)
		{
			// The layer name buffer holds a fixed 1281 characters, the same size as in
			// LayerScanStart. Keep the two sizes equal so names read by either call are limited
			// the same way.
			System.Text.StringBuilder result_sb = new System.Text.StringBuilder(LAYER_NAME_BUFSIZE);

			MCad.CadClearErrors();
			// Here a status of 0 has two meanings: the scan is finished, or the call failed.
			int status = MCad.CadLayerNextF(result_sb, result_sb.Capacity, out llink);
			if ( status == 0 )
			{
				// ApiErrorExceptionIfAny is used instead of ApiErrorException because a status of
				// 0 can simply mean no more layers. The errors were cleared at the start of the
				// call, so only an error this call recorded can raise here.
				ApiErrorExceptionIfAny("Cad.LayerNext");
			}
			// The name and llink are handed back even when the scan has ended. Callers should
			// check the return value before using them.
			layername = result_sb.ToString();
			return status != 0;
		}

		/// <summary>
		/// Set up the scan of layers thru the LayerNext call. Returns the first layer name
		/// and its LLINK within the layer header.
		/// </summary>
		/// <param name="scanWild">The wildcard name to scan for.</param>
		/// <param name="layername">Layer Name Retrieved.</param>
		/// <param name="llink">Layer Link (FWLINK) located in layer header.</param>
		/// <returns>true if a layer was found, else false</returns>
		public static bool LayerScanStart(string scanWild, out string layername, out int llink)
		{
			// Use the same 1281-character name buffer as LayerNext.
			System.Text.StringBuilder result_sb = new System.Text.StringBuilder(LAYER_NAME_BUFSIZE);

			MCad.CadClearErrors();
			// This call starts the scan that later LayerNext calls continue, so it must run first.
			// A status of 0 can mean that no layer matches scanWild.
			int status = MCad.CadLayerScanStartF(scanWild, result_sb, result_sb.Capacity, out llink);
			if ( status == 0 )
			{
				// When nothing matches, the method returns false rather than throwing, unless the
				// engine recorded an error.
				ApiErrorExceptionIfAny("Cad.LayerScanStart");
			}
			layername = result_sb.ToString();
			return status != 0;
		}

		/// <summary>
		/// Create vector objects from the current photoline.
		/// </summary>
		public static void LinesFromCurPhoto()
		{
			MCad.CadClearErrors();
			int status = MCad.CadLinesFromCurPhoto();
			if ( status == 0 )
			{
				ApiErrorException("Cad.LinesFromCurPhoto");
			}
		}

		/// <summary>
		/// Create vector objects from the current text object.
		/// </summary>
		public static void LinesFromCurText()
		{
			MCad.CadClearErrors();
			int status = MCad.CadLinesFromCurText();
			if ( status == 0 )
			{
				ApiErrorException("Cad.LinesFromCurText");
			}
		}

		/// <summary>
		/// Create a line from the last point to the specified point
		/// </summary>
		/// <param name="pos">The ending line position.</param>
		public static void LineTo(Cad.Vector pos)
		{
			MCad.CadClearErrors();
			// The position is passed by reference only because the native call takes a pointer.
			// The caller's copy does not change, since the parameter is already a local copy.
			int status = MCad.CadLineTo(ref pos);
			if ( status == 0 )
			{
				ApiErrorException("Cad.LineTo");
			}
		}

		/// <summary>
		/// Load an entity name table into the program.
		/// </summary>
		/// <param name="filename">The name of the entity name table file to be loaded.</param>
		public static void LoadEntityTable(string filename)
		{
			MCad.CadClearErrors();
			int status = MCad.CadLoadEntityTable(filename);
			if ( status == 0 )
			{
				ApiErrorException("Cad.LoadEntityTable");
			}
		}

		public static void LoadFormatFile(string filename)
		{
			MCad.CadClearErrors();
			int status = MCad.CadLoadFormatFile(filename);
			if ( status == 0 )
			{
				ApiErrorException("Cad.LoadFormatFile");
			}
		}

		public static void LoadMenu(string filename, string section)
		{
			MCad.CadClearErrors();
			int status = MCad.CadLoadMenu(filename, section);
			if ( status == 0 )
			{
				ApiErrorException("Cad.LoadMenu");
			}
		}

		/// <summary>
		/// Load a style table into the program.
		/// </summary>
		/// <param name="filename">The name of the style table file to be loaded.</param>
		public static void LoadStyleTable(string filename)
		{
			MCad.CadClearErrors();
			int status = MCad.CadLoadStyleTable(filename);
			if ( status == 0 )
			{
				ApiErrorException("Cad.LoadStyleTable");
			}
		}

		/// <summary>
		/// Move to the specified position situating it by reference to other primitives
		/// or existing vertices in the design (this position will not otherwise be added).
		/// </summary>
		/// <param name="pos">The starting line position</param>
		/// <param name="hitcode">The hit properties to find. eg "Ldrt" would find landmark
		/// "Ldrv" would find a vertex, "Ldrvs" would find a vertex of line or polygon L,
		/// "LdrL" would find a line or polygon L anotation</param>
		/// <param name="editflag">specifies the edit state of the objects being searched
		/// </param>
		public static void LocateHit(ref Cad.Vector pos, string hitcode, bool editflag)
		{
			MCad.CadClearErrors();
			// Here pos is passed by reference through to the caller, so after a successful hit the
			// caller's vector holds the position the engine located.
			int status = MCad.CadLocateHit(ref pos, hitcode, editflag);
			if ( status == 0 )
			{
				ApiErrorException("Cad.LocateHit");
			}
		}

		/// <summary>
		/// Swap a GDS file into a particular file if psitioned on the user in a window or swap a
		/// particular file into a GDS file
		/// </summary>
		public static void MaterialSubs(MatSubs matSubs)
		{
			MCad.CadClearErrors();
			int status = MCad.CadMaterialSubs(matSubs);
			if ( status == 0 )
			{
				ApiErrorException("Cad.MaterialSubs");
			}
		}

		/// <summary>
		/// Delete a mnemonic prompt from the list of mnemonic prompts and reports the
		/// result of the deletion.
		/// </summary>
		/// <param name="mnem">The mnemonic prompt to delete.</param>
		public static void MnemDefDel(string mnem)
		{
			MCad.CadClearErrors();
			int status = MCad.CadMnemDefDel(mnem);
			if ( status == 0 )
			{
				ApiErrorException("Cad.MnemDefDel");
			}
		}

		/// <summary>
		/// Configure an attribute mnemonic as having a list of defined values that may
		/// be assigned to it.
		/// </summary>
		/// <param name="mnem">The mnemonic to be configured.</param>
		/// <param name="attType">The type of attribute.</param>
		/// <param name="maxNumList">The maximum number of values to be stored in the list.</param>
		/// <param name="min">The lowest acceptable value assignable.</param>
		/// <param name="max">The highest acceptable value bassignable.</param>
		/// <param name="prompt">The prompt to be displayed during assignment.</param>
		/// <param name="wordlist">The words or numbers to use.</param>
		public static void MnemDefLV(string mnem, AttributeType attType, int maxNumList, int min, int max, string prompt, string wordlist)
		{
			MCad.CadClearErrors();
			int status = MCad.CadMnemDefLV(mnem, attType, maxNumList, min, max, prompt, wordlist);
			if ( status == 0 )
			{
				ApiErrorException("Cad.MnemDefLV");
			}
		}

		/// <summary>
		/// Move to the specified position without creating any primitives.
		/// </summary>
		/// <param name="pos">The ending position.</param>
		public static void MoveTo(Cad.Vector pos)
		{
			MCad.CadClearErrors();
			// A new line started with LineTo begins from the position set here, since LineTo draws
			// from the last point.
			int status = MCad.CadMoveTo(ref pos);
			if ( status == 0 )
			{
				ApiErrorException("Cad.MoveTo");
			}
		}

		/// <summary>
		/// Change the current open window name.
		/// </summary>
		/// <param name="newname">The new file name to change to.</param>
		public static void NameSetWnd(string newname)
		{
			MCad.CadClearErrors();
			// This call goes through CadNameSetWndW, not the MCad class, but it follows the same
			// rule: a status of 0 raises.
			int status = CadNameSetWndW(newname);
			if ( status == 0 )
			{
				ApiErrorException("Cad.NameSetWnd");
			}
		}

		/// <summary>
		/// Gets the transformation axes of the current object.
		/// </summary>
		/// <param name="axes">the transformation axes of the current object returned</param>
		public static void ObjectAxes(ref Cad.Axes axes)
		{
			MCad.CadClearErrors();
			// The axes are filled in through the reference, so the caller's structure is
			// overwritten on success.
			int status = MCad.CadObjectAxes(ref axes);
			if ( status == 0 )
			{
				ApiErrorException("Cad.ObjectAxes");
			}
		}

		/// <summary>
		/// Position on an object.
		/// </summary>
		/// <param name="llink">The layer link.</param>
		/// <param name="olink">The object link.</param>
		/// <param name="copy">copy</param>
		public static void ObjectGet(int llink, int olink, bool copy)
		{
			MCad.CadClearErrors();
			int status = MCad.CadObjectGet(llink, olink, copy);
			if ( status == 0 )
			{
				ApiErrorException("Cad.ObjectGet");
			}
		}

		/// <summary>
		/// Lists all of the objects (primitives, attributes, styles, and indirect text)
		///	directly associated with the current primitive, outputting them to the System Log via
		///	SStatus messages. It is useful to make sure the user is positioned on a primitive
		///	(e.g. after a call to LocateHit) before calling this function.
		/// </summary>
		public static void ObjectList()
		{
			MCad.CadClearErrors();
			int status = MCad.CadObjectList();
			if ( status == 0 )
			{
				ApiErrorException("Cad.ObjectList");
			}
		}

		/// <summary>
		/// Get the next instance of an object with the scan flag or extent criteria set.
		/// </summary>
		/// <returns>true if an object is found, false otherwise</returns>
		public static bool ObjectNext()
		{
			MCad.CadClearErrors();
			// A status of 0 either ends the scan or reports a failure. Only an error the engine
			// recorded raises; otherwise the method returns false.
			int status = MCad.CadObjectNext();
			// This relies on the CadClearErrors call above. Without it, an error left from an
			// earlier call would wrongly end a normal scan with an exception.
			if ( status == 0 )
			{
				ApiErrorExceptionIfAny("Cad.ObjectNext");
			}
			return status == 0 ? false : true;
		}

		/// <summary>
		/// Set up the scan of objects with the scan flag or extent criteria set.
		/// </summary>
		/// <param name="scanEH">MGDS Element Handler attribute value</param>
		/// <returns>true if object missed in scan, otherwise false</returns>
		public static bool ObjectScan(string scanEH)
		{
			MCad.CadClearErrors();
			// Like the other scan set-up calls here, a status of 0 is treated as "no result"
			// unless the engine recorded an error.
			int status = MCad.CadObjectScan(scanEH);
			if ( status == 0 )
			{
				ApiErrorExceptionIfAny("Cad.ObjectScan");
			}
			return status == 0 ? false : true;
		}

		/// <summary>
		/// Position to scan all objects and primitives of a layer with a given extent.
		/// </summary>
		/// <param name="scanEH">"MGDS Element Handler attribute" value</param>
		/// <param name="wild">the wildcard for the object name to scan for.</param>
		/// <param name="left">bounding box left coordinate</param>
		/// <param name="top">bounding box top coordinate</param>
		/// <param name="right">bounding box right coordinate</param>
		/// <param name="bottom">bounding box bottom coordinate</param>
		/// <returns>true if object missed in scan, otherwise false</returns>
		public static bool ObjectScanArea(string scanEH, string wild, double left, double top, double right, double bottom)
		{
			MCad.CadClearErrors();
			// The four edges are passed in left, top, right, bottom order. Swapping them changes
			// the area scanned.
			int status = MCad.CadObjectScanArea(scanEH, wild, left, top, right, bottom);
			if ( status == 0 )
			{
				ApiErrorExceptionIfAny("Cad.ObjectScanArea");
			}
			return status == 0 ? false : true;
		}

		/// <summary>
		/// Position to scan all objects and primitives of a layer with a given extent.
		/// </summary>
		/// <param name="llink">the layer link</param>
		/// <param name="scanE">the scan option</param>
		/// <param name="wild">the wildcard for the object name to scan for.</param>
		/// <param name="extentType">what type of extent to use for the scan</param>
		/// <param name="lo">bounding box left coordinate</param>
		/// <param name="hi">bounding box bottom coordinate</param>
		/// <returns>true if object missed in scan, otherwise false</returns>
		public static bool ObjectScanLayer(int llink, string scanE, string wild, ScanMode extentType, Cad.Vector lo, Cad.Vector hi)
		{
			MCad.CadClearErrors();
			// The two corner vectors are passed by reference to the native call, but they are
			// local copies, so the caller's vectors do not change.
			int status = MCad.CadObjectScanLayer(llink, scanE, wild, extentType, ref lo, ref hi);
			if ( status == 0 )
			{
				ApiErrorExceptionIfAny("Cad.ObjectScanLayer");
			}
			return status == 0 ? false : true;
		}

		/// <summary>
		/// Set up the scan of member objects with the scan flag or extent criteria set from
		/// within one polygon of the polygon table.
		/// </summary>
		/// <param name="scan">scan polygon structure</param>
		/// <param name="scanEH">"MGDS Element Handler attribute" value</param>
		/// <param name="wild">the wildcard for the object name to scan for.</param>
		/// <returns>true if object missed in scan, otherwise false</returns>
		public static bool ObjectScanPoly(ScanPoly scan, string scanEH, string wild)
		{
			MCad.CadClearErrors();
			// The same rule as the other scans applies: 0 means false unless an error was
			// recorded.
			int status = MCad.CadObjectScanPoly(scan, scanEH, wild);
			if ( status == 0 )
			{
				ApiErrorExceptionIfAny("Cad.ObjectScanPoly");
			}
			return status == 0 ? false : true;
		}

		/// <summary>
		/// Set up the scan of member objects with the scan flag or extent criteria set from
		/// within one polygon of the polygon table.
		/// </summary>
		/// <param name="scan">scan polygon structure</param>
		/// <param name="scanEH">"MGDS Element Handler attribute" value</param>
		/// <param name="wild">the wildcard for the object name to scan for.</param>
		/// <param name="llink">indicates a specific layer (if non-zero).</param>
		/// <param name="olink">link to the object</param>
		/// <param name="plink">specfic primitive of the object to scan on if non-zero</param>
		/// <returns>true if object missed in scan, otherwise false</returns>
		public static bool ObjectScanPrimPoly(ScanPoly scan, string scanEH, string wild, int llink, int olink, int plink)
		{
			MCad.CadClearErrors();
			// Zero llink and plink values select "any" as described in the parameter notes. They
			// go to the engine unchanged.
			int status = MCad.CadObjectScanPrimPoly(scan, scanEH, wild, llink, olink, plink);
			if ( status == 0 )
			{
				ApiErrorExceptionIfAny("Cad.ObjectScanPrimPoly");
			}
			return status == 0 ? false : true;
		}

		/// <summary>
		/// Position to scan all objects and primitives with a given extent.
		/// </summary>
		/// <param name="scanEH">MGDS Element Handler attribute value</param>
		/// <param name="wild">the wildcard for the object name to scan for.</param>
		/// <param name="pt1">the coordinates of one corner of a volume</param>
		/// <param name="pt2">the coordinates of the opposite corner of the volume</param>
		/// <returns>true if object missed in scan, otherwise false</returns>
		public static bool ObjectScanVolume(string scanEH, string wild, Cad.Vector pt1, Cad.Vector pt2)
		{
			MCad.CadClearErrors();
			// The two corners are copies, so the engine's use of the pointers does not reach the
			// caller's values.
			int status = MCad.CadObjectScanVolume(scanEH, wild, ref pt1, ref pt2);
			if ( status == 0 )
			{
				ApiErrorExceptionIfAny("Cad.ObjectScanVolume");
			}
			return status == 0 ? false : true;
		}

		/// <summary>
		/// Open a file and report the properties assigned to it
		/// </summary>
		/// <param name="fileName">The name of the file to open.</param>
		/// <param name="formatOptions">Special reading option used when opening the file</param>
		/// <returns>string containing report of filetype, origin, and scale</returns>
		public static string Open(string fileName, string formatOptions)
		{
			MCad.CadClearErrors();
			// The report text is written into this buffer, limited to LONG_BUFSIZE characters.
			System.Text.StringBuilder result_sb = new System.Text.StringBuilder(LONG_BUFSIZE);
			// This call goes through CadOpenF, not the MCad class. The capacity tells it how much
			// report text it may write.
			int status = CadOpenF(fileName, formatOptions, result_sb, result_sb.Capacity);
			if ( status == 0 )
			{
				ApiErrorException("Cad.Open");
			}
			// The report is returned only on success. On failure the exception above ends the
			// method first.
			return result_sb.ToString();
		}

		/// <summary>
		/// Open a BIF file and load it into the designated layer.
		/// </summary>
		/// <param name="fileName">The name of the BIF file to load.</param>
		/// <param name="llink">The destination layer for the bif objects.</param>
		/// <param name="replaceFlag">Whether to replace old objects or append to the layer.</param>
		public static void OpenBifInLayer(string fileName, int llink, bool replaceFlag)
		{
			MCad.CadClearErrors();
			int status = MCad.CadOpenBifInLayer(fileName, llink, replaceFlag);
			if ( status == 0 )
			{
				ApiErrorException("Cad.OpenBifInLayer");
			}
		}

		/// <summary>
		/// Open a general file and open a window to display it.
		/// </summary>
		/// <param name="fileName">The name of the general file to open.</param>
		public static void OpenFile(string fileName)
		{
			MCad.CadClearErrors();
			int status = MCad.CadOpenFile(fileName);
			if ( status == 0 )
			{
				ApiErrorException("Cad.OpenFile");
			}
		}

		/// <summary>
		/// Open or reopen a project library to access. If it is already open, it will be opened
		/// forcibly regardless of whether or not there are changes. It will also be opened in
		/// what ever mode (R/O or R/W) the user requested.
		/// </summary>
		/// <param name="manFile">The name of the project (.MAN) file to open.</param>
		/// <param name="isReadOnly">Whether the project is read-only. If true the project
		/// and library associated with the file are opened in Read-only mode.</param>
		public static void OpenMANFile(string manFile, bool isReadOnly)
		{
			MCad.CadClearErrors();
			int status = MCad.CadOpenMANFile(manFile, isReadOnly);
			if ( status == 0 )
			{
				ApiErrorException("Cad.OpenMANFile");
			}
		}

		/// <summary>
		/// Open a project library in RW mode and set it as the current project.
		/// </summary>
		/// <param name="prjName">Name of the project to open.</param>
		public static void OpenProject(string prjName)
		{
			MCad.CadClearErrors();
			int status = MCad.CadOpenProject(prjName);
			if ( status == 0 )
			{
				ApiErrorException("Cad.OpenProject");
			}
		}

		/// <summary>
		/// Open a previously saved window view
		/// </summary>
		/// <param name="wndFile">Name of the file to open.</param>
		/// <param name="isReadOnly">The false/true value for opening, read-only.
		/// If opening an Encoded (.DGN,.DXF) file it will always be opened
		/// Read-only.</param>
		/// <param name="viewName">View Name of the view being referenced</param>
		public static void OpenWndNamedView(string wndFile, bool isReadOnly, string viewName)
		{
			MCad.CadClearErrors();
			int status = MCad.CadOpenWndNamedView(wndFile, isReadOnly, viewName);
			if ( status == 0 )
			{
				ApiErrorException("Cad.OpenWndNamedView");
			}
		}

		/// <summary>
		/// Check to see if a window is already open. If open, ask for confirmation if the
		/// window is to be reopened. Open a window file that is in either encoded format
		/// and assign the description. If a file needs to be converted to the internal
		/// format, it will first be renamed with the format extension implied by the file
		/// type. For example, a a MicroStation V5 design file will be renamed with a ".DGN"
		/// extension.
		/// </summary>
		/// <param name="wndFile">Name of the window file to open.</param>
		/// <param name="isReadOnly">The false/true value for opening, read-only.
		/// If opening an Encoded (.DGN,.DXF) file it will always be opened
		/// Read-only.</param>
		public static void OpenWnd(string wndFile, bool isReadOnly)
		{
			MCad.CadClearErrors();
			// This call goes through CadOpenWndW, not the MCad class, but a status of 0 still
			// raises.
			int status = CadOpenWndW(wndFile, isReadOnly);
			if ( status == 0 )
			{
				ApiErrorException("Cad.OpenWnd");
			}
		}

		/// <summary>
		/// Open the window referenced bt the WndNum of the current project in a new window
		/// </summary>
		/// <param name="wndFile">File name of the file being opened into new window</param>
		/// <param name="isReadOnly">The false/true value for opening, read-only.
		/// If opening an Encoded (.DGN, .DXF) file it will always be opened
		/// Read-only. </param>
		public static void OpenWndFromCurProjection(string wndFile, bool isReadOnly)
		{
			MCad.CadClearErrors();
			int status = MCad.CadOpenWndFromCurProjection(wndFile, isReadOnly);
			if ( status == 0 )
			{
				ApiErrorException("Cad.OpenWndFromCurProjection");
			}
		}

		/// <summary>
		/// Manages the options of an open window. These options specify whether or not
		/// window status information is shown in the window's title bar, and if it is, what
		/// kind of status information is shown.
		/// </summary>
		/// <param name="options">the window options structure</param>
		public static void OptWindowStatus(OptWindow options)
		{
			MCad.CadClearErrors();
			int status = MCad.CadOptWindowStatus(options);
			if ( status == 0 )
			{
				ApiErrorException("Cad.OptWindowStatus");
			}
		}

		/// <summary>
		/// Ensure the current users ownership of a specified layer. Raises an exception
		/// if the layer cannot be owned.
		/// </summary>
		/// <param name="llink">The specific layer link.</param>
		public static void OwnLayer(int llink)
		{
			MCad.CadClearErrors();
			int status = MCad.CadOwnLayer(llink);
			if ( status == 0 )
			{
				ApiErrorException("Cad.OwnLayer");
			}
		}

		/// <summary>
		/// Paste, in the standard format, the material cut or copied to the Dravarel
		/// clipboard at the user defined location..
		/// </summary>
		public static void Paste()
		{
			MCad.CadClearErrors();
			int status = MCad.CadPaste();
			if ( status == 0 )
			{
				ApiErrorException("Cad.Paste");
			}
		}

		public static void PasteSpecial(PasteFormat desiredFormat)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPasteSpecial(desiredFormat);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PasteSpecial");
			}
		}

		/// <summary>
		/// Overlay the values of "plotBits" with values of the other input parameters
		/// when sent to the Plot dialogue box.
		/// </summary>
		/// <param name="plotBits">specifies what the other values refer to</param>
		/// <param name="plot_Orient">the orientation of the plot</param>
		/// <param name="plotLength">the length of the plot</param>
		/// <param name="plotWidth">the width of the plot</param>
		/// <param name="plotQuality">the quality of the plot</param>
		/// <param name="plotColour">the color of the plot</param>
		public static void PlotOverrides(PrintFlag plotBits, PaperOrient plot_Orient, int plotLength, int plotWidth, int plotQuality, int plotColour)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPlotOverrides(plotBits, plot_Orient, plotLength, plotWidth, plotQuality, plotColour);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PlotOverrides");
			}
		}

		/// <summary>
		/// Return the data for the "plot dialogue" to the original defaults (e.g. when a user
		/// clicks on Reset in the "plot dialogue". Only the PlotBits member is unchanged.
		/// </summary>
		public static void PlotResetToDefault()
		{
			MCad.CadClearErrors();
			int status = MCad.CadPlotResetToDefault();
			if ( status == 0 )
			{
				ApiErrorException("Cad.PlotResetToDefault");
			}
		}

		/// <summary>
		/// Send the plot frame view in the current window to whatever device is selected
		/// and inform us as to how the operator responded to the "plot view dialogue".
		/// </summary>
		/// <returns>DialogResult.OK if the OK button was selected by the user, otherwise
		/// DialogResult.Cancel</returns>
		public static System.Windows.Forms.DialogResult PlotSetup()
		{
			MCad.CadClearErrors();
			int status = MCad.CadPlotSetup();
			// A status of 0 is an error. Any other status is then turned into a DialogResult for
			// the OK or Cancel outcome.
			if (status == 0)
			{
				ApiErrorException("Cad.PlotSetup");
			}
			// FN.DialogResult receives the method name as well, so it can report an unexpected
			// status under the public name.
			return FN.DialogResult(status, "Cad.PlotSetup");
		}

		/// <summary>
		/// Plot the current frame view.
		/// </summary>
		/// <param name="scaleFactor">the scale factor to use when plotting the current
		/// frame view.</param>
		public static void PlotView(double scaleFactor)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPlotView(scaleFactor);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PlotView");
			}
		}

		/// <summary>
		/// Plot the current view, show overlays.
		/// </summary>
		/// <param name="options">string containing switches for the CadPlotViewEx call.</param>
		public static void PlotViewEx(string options)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPlotViewEx(options);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PlotViewEx");
			}
		}

		/// <summary>
		/// Bring up the window plot dialog using the current configured values
		/// </summary>
		/// <returns>DialogResult.OK if the OK button was selected by the user, otherwise
		/// DialogResult.Cancel</returns>
		public static System.Windows.Forms.DialogResult PlotWnd()
		{
			MCad.CadClearErrors();
			int status = MCad.CadPlotWnd();
			// The same conversion as PlotSetup: 0 raises, and any other status becomes a
			// DialogResult.
			if (status == 0)
			{
				ApiErrorException("Cad.PlotWnd");
			}
			return FN.DialogResult(status, "Cad.PlotWnd");
		}

		/// <summary>
		/// Determine if a point is within a polygon. Sets the state of the polygon (Open or
		/// Closed) for use by several related functions. If the point tested is at a polygon
		/// boundary, then the internal test state is set to that of the polygon boundary.
		/// </summary>
		/// <param name="pos">The position to find.</param>
		/// <returns>in, out or any (when in a line only polygon)</returns>
		public static PolyTest PointInPoly(Cad.Vector pos)
		{
			MCad.CadClearErrors();
			// In this call 0 is the error code, so PolyTest values come only from non-zero
			// statuses.
			int status = MCad.CadPointInPoly(ref pos);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PointInPoly");
			}
			// The cast does not check the value. A status with no matching PolyTest member is
			// returned as that number.
			return (PolyTest)status;
		}

		/// <summary>
		/// Determine if a point is within a polygon outside of the context of a member of a
		/// polygon table. Sooms a window to containing the polygon and converts the polygon
		/// into device coordinates. Sets the state of the polygon (Open or Closed) for use
		/// by several related functions. If the point tested is at a polygon boundary, then
		/// the internal test state is set to that of the polygon boundary.
		/// </summary>
		/// <param name="pos">The position to find in polygon.</param>
		/// <param name="llink">The layer link.</param>
		/// <param name="olink">The object link.</param>
		/// <param name="plink">The primitive link.</param>
		/// <returns>in, out or any (when in a line only polygon)</returns>
		public static PolyTest PointInPrimPoly(Cad.Vector pos, int llink, int olink, int plink)
		{
			MCad.CadClearErrors();
			// The error code is 0 as in PointInPoly, and the non-zero result is cast to PolyTest
			// in the same way.
			int status = MCad.CadPointInPrimPoly(ref pos, llink, olink, plink);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PointInPrimPoly");
			}
			return (PolyTest)status;
		}

		/// <summary>
		/// Create a polyline object from a an array of Vectors. Points must be in order.
		/// </summary>
		/// <param name="nPoints">Number of points in the polyline.</param>
		/// <param name="pointArray">The array of points.</param>
		public static unsafe void Polyline(int nPoints, Cad.Vector[] pointArray)
		{
			// The length is checked before anything is pinned, because the engine reads nPoints
			// entries through the pointer. A shorter array would send it past the end of the
			// managed array. For example, nPoints of 5 needs at least 5 vectors.
			if (pointArray.Length < nPoints)
				ApiArraySizeError("Cad.Polyline", "pointArray");
			MCad.CadClearErrors();
			int status;
			// Pinning the array keeps the garbage collector from moving it while the engine holds
			// its address. The pointer is valid only inside this block.
			fixed(Cad.Vector* pPointArray = pointArray)
			{
				// Perform call
				status = MCad.CadPolyline(nPoints, pPointArray, null, null);
			}
			// The status is checked after the pinned block, so the array is no longer pinned while
			// the error is raised.
			if ( status == 0 )
			{
				ApiErrorException("Cad.Polyline");
			}
		}

		/// <summary>
		/// Create a polyline object from a an array of Vectors, and array of doubles, and
		/// and array of axis Vectors.
		/// </summary>
		/// <param name="nPoints">Number of points in the polyline.</param>
		/// <param name="pointArray">The array of points.</param>
		/// <param name="bulgeArray">The array of bulges 1 less in size than the pointArray.</param>
		/// <param name="axisArray">The array of axis Vectors 1 less than the pointArray.</param>
		public static unsafe void Polyline(int nPoints, Cad.Vector[] pointArray, double[] bulgeArray, Cad.Vector[] axisArray)
		{
			// The point array must hold at least nPoints entries. The bulge and axis arrays hold
			// one entry per segment, so they need at least nPoints-1. For example, 5 points make 4
			// segments and need 4 bulges and 4 axes.
			if (pointArray.Length < nPoints)
				ApiArraySizeError("Cad.Polyline", "pointArray");
			// With nPoints of 0, nPoints-1 is -1, so any bulge array length passes this check.
			if (bulgeArray.Length < nPoints-1)
				ApiArraySizeError("Cad.Polyline", "bulgeArray");
			if (axisArray.Length < nPoints-1)
				ApiArraySizeError("Cad.Polyline", "axisArray");
			MCad.CadClearErrors();
			int status;
			// All three arrays stay pinned together, nested, for the whole native call. The engine
			// may read any of them until it returns.
			fixed(Cad.Vector* pPointArray = pointArray)
			{
				fixed(double* pBulgeArray = bulgeArray)
				{
					fixed(Cad.Vector* pAxisArray = axisArray)
					{
						// Perform call
						status = MCad.CadPolyline(nPoints, pPointArray, pBulgeArray, pAxisArray);
					}
				}
			}
			if ( status == 0 )
			{
				ApiErrorException("Cad.Polyline");
			}
		}

		/// <summary>
		/// Execute a list of expressions which set and retrieve information about
		/// miscellaneous items.
		/// </summary>
		/// <param name="expressions">one or more preferences defined in a string
		/// separated by .si. characters (.si. is defined by the default delimiter that is
		/// currently configured in Interactive Setups). For example, a valid expression
		/// would be:
		/// Backup=OnSave.si.BackupDir=.\.si.CheckOnOpen=Yes.si.MenuCFG=.\tint3d.cfg
		/// </param>
		/// <param name="setback">the call overlays its values on the passed-in string,
		/// starting at the beginning of the string. So you need to set up the length of
		/// outbuf to be below allocated amount of room required for passing its data back.
		/// The returned string is truncated to the allocated size, so to address variables
		/// that might occur at the end of the string, allocate sufficient room before-hand.
		/// </param>
		public static void Pref(string expressions, ref string setback)
		{
			// The buffer starts as a copy of setback's text with a capacity of MEDIUM_BUFSIZE. The
			// engine writes its results over this text from the start, as the parameter note
			// describes.
			System.Text.StringBuilder result_sb = new System.Text.StringBuilder(setback, MEDIUM_BUFSIZE);
			MCad.CadClearErrors();
			// The capacity passed is MEDIUM_BUFSIZE or larger, since a StringBuilder grows to fit
			// setback's starting text. Results that don't fit are cut short.
			int status = MCad.CadPrefF(expressions, result_sb, result_sb.Capacity);
			if ( status == 0 )
			{
				ApiErrorException("Cad.Pref");
			}
			// setback is replaced only on success. If an exception is thrown above, the caller's
			// string is left as it was.
			setback = result_sb.ToString();
		}

		/// <summary>
		/// Allows user to add templates to the site "Template Designs" list in the Open/Print
		/// dialogues. Note that this function is intended to be executed when a site is being
		/// configured. Adding templates to the list during design creation will cause errors.
		/// </summary>
		/// <param name="name">the identification name in the "Template Designs" list</param>
		/// <param name="file">the physical path and filename</param>
		public static void PrefAddTemplate(string name, string file)
		{
			MCad.CadClearErrors();
			// This is meant to run while a site is being configured. The wrapper does not enforce
			// that, so calling it at another time reaches the engine as is.
			int status = MCad.CadPrefAddTemplate(name, file);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefAddTemplate");
			}
		}

		/// <summary>
		/// Sets the current background graphics colour to the given colour in the RGB structure.
		/// </summary>
		/// <param name="colour">index of colour in existing 16-color palette (just called
		/// colour in the palette list)</param>
		public static void PrefBackgroundCol(int colour)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefBackgroundCol(colour);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefBackgroundCol");
			}
		}

		/// <summary>
		/// When font operations are enabled, set or show type of backup operation to perform
		/// when the design is either saved or fonts applied to primitives.
		/// </summary>
		/// <param name="setting">the font backup type </param>
		public static void PrefBackup(Backup setting)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefBackup(setting);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefBackup");
			}
		}

		/// <summary>
		/// Set or show the type of BIF output format that is the site default.
		/// </summary>
		/// <param name="format">format to save bifs in as the default</param>
		public static void PrefBIFFormat(BifFormat format)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefBIFFormat(format);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefBIFFormat");
			}
		}

		/// <summary>
		/// Set whether to retain original applied fonts when bifs are read in.  When set,
		/// layer and object names as well as individual items retain their original font names.
		/// </summary>
		/// <param name="retain">true or false to retain items from bifs</param>
		public static void PrefBIFRetainItems(bool retain)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefBIFRetainItems(retain);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefBIFRetainItems");
			}
		}

		/// <summary>
		/// Assign the skeleton man library file is to be used by GDS when opened by an
		/// application. Check whether a man library is valid to be used by GDS when configured
		/// by the site.
		/// </summary>
		/// <param name="path">complete path name to file</param>
		public static void PrefBlankManFile(string path)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefBlankManFile(path);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefBlankManFile");
			}
		}

		/// <summary>
		/// Assign the program associated with .BMP (bit map files) This external program will
		/// open these files instead of the GDS program. Check the setting.
		/// </summary>
		/// <param name="fileName">name of the file to launch this file type</param>
		public static void PrefBmpDibEditor(string fileName)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefBmpDibEditor(fileName);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefBmpDibEditor");
			}
		}

		/// <summary>
		/// Enable users to check their library for read/write errors when opening the library.
		/// </summary>
		/// <param name="check">true checks and automatically starts the repair tool if need be</param>
		public static void PrefCheckOnOpen(bool check)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefCheckOnOpen(check);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefCheckOnOpen");
			}
		}

		/// <summary>
		/// Set the red-green-blue values for a given colour.
		/// </summary>
		/// <param name="colour">the colour index to change</param>
		/// <param name="red">The red colour value to use</param>
		/// <param name="green">The green colour value to use</param>
		/// <param name="blue">The blue colour value to use</param>
		public static void PrefColour(int colour, int red, int green, int blue)
		{
			MCad.CadClearErrors();
			// The colour index and RGB parts go to the engine unchecked. Out-of-range values come
			// back as a status of 0, which raises here.
			int status = MCad.CadPrefColour(colour, red, green, blue);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefColour");
			}
		}

		/// <summary>
		/// Set the red-green-blue values for a given colour.
		/// </summary>
		/// <param name="colourIndex">The colour to edit, 0 - 255</param>
		/// <param name="red">The red component of the colour, 0 - 255</param>
		/// <param name="green">The green component of the colour, 0 - 255</param>
		/// <param name="blue">The blue component of the colour, 0 - 255</param>
		/// <param name="index">The index entry in the TInform.rgb to change - ignored</param>
		public static void PrefColourEx(int colourIndex, int red, int green, int blue, int index)
		{
			MCad.CadClearErrors();
			// The index argument is passed through even though the parameter note says it is
			// ignored.
			int status = MCad.CadPrefColourEx(colourIndex, red, green, blue, index);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefColourEx");
			}
		}

		/// <summary>
		/// Copy the colours for the current project to the default palette set if toDefault is
		/// true, or copies the default colours to the project if toDefault is false.  This mimics
		/// the Copy button under each of the Project and Defaults tabs of the palette dialog.
		/// </summary>
		/// <param name="toDefault">Flag for direction of copy</param>
		public static void PrefCopyProjectColours(bool toDefault)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefCopyProjectColours(toDefault);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefCopyProjectColours");
			}
		}

		/// <summary>
		/// Configure default directory for CVF files
		/// </summary>
		/// <param name="directory">Where to default commands for CVF files.</param>
		public static void PrefCVFFiles(string directory)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefCVFFiles(directory);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefCVFFiles");
			}
		}

		/// <summary>
		/// Set the default layer name
		/// </summary>
		/// <param name="layName">new layer name</param>
		public static void PrefDefLayName(string layName)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefDefLayName(layName);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefDefLayName");
			}
		}

		/// <summary>
		/// Suggest a default lighting enable to applications at site level.
		/// </summary>
		/// <param name="defLight">indicate if lighting should be used = true or is not=
		/// false</param>
		[Obsolete("No longer a default light")]
		public static void PrefDefLight(bool defLight)
		{
			MCad.CadClearErrors();
			// The method is marked Obsolete, but it still calls the engine and still raises when
			// the status is 0.
			int status = MCad.CadPrefDefLight(defLight);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefDefLight");
			}
		}

		/// <summary>
		/// Set the default object name.
		/// </summary>
		/// <param name="objName">new object name</param>
		public static void PrefDefObjName(string objName)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefDefObjName(objName);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefDefObjName");
			}
		}

		/// <summary>
		/// Configure the dimension "Angle" command. Set the constraint method that is to be
		/// applied to any custom constraints added as part of this command.
		/// </summary>
		/// <param name="style">new algorithm name</param>
		public static void PrefDimAngleCstyle(string style)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefDimAngleCstyle(style);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefDimAngleCstyle");
			}
		}

		/// <summary>
		/// Configure the dimension "Angle" command. Set the layer to which the new default
		/// layer is to be issued.
		/// </summary>
		/// <param name="style">new name of the layer</param>
		public static void PrefDimAngleLstyle(string style)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefDimAngleLstyle(style);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefDimAngleLstyle");
			}
		}

		/// <summary>
		/// Configure the dimension "ArcLen" command. Set the constraint method that is to be
		/// applied to any custom constraints added as part of this command.
		/// </summary>
		/// <param name="style">new algorithm name</param>
		public static void PrefDimArcLenCstyle(string style)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefDimArcLenCstyle(style);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefDimArcLenCstyle");
			}
		}

		/// <summary>
		/// Configure the dimension "ArcLen" command. Set the layer to which the new default
		/// layer is to be issued.
		/// </summary>
		/// <param name="style">new name of the layer</param>
		public static void PrefDimArcLenLstyle(string style)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefDimArcLenLstyle(style);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefDimArcLenLstyle");
			}
		}

		/// <summary>
		/// Configure the dimension "Chain" command. Set the constraint method that is to be
		/// applied to any custom constraints added as part of this command.
		/// </summary>
		/// <param name="style">new algorithm name</param>
		public static void PrefDimChainCstyle(string style)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefDimChainCstyle(style);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefDimChainCstyle");
			}
		}

		/// <summary>
		/// Configure the dimension "Chain" command. Set the layer to which the new default
		/// layer is to be issued.
		/// </summary>
		/// <param name="style">new name of the layer</param>
		public static void PrefDimChainLstyle(string style)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefDimChainLstyle(style);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefDimChainLstyle");
			}
		}

		/// <summary>
		/// Configure the dimension "Datum" command. Set the constraint method that is to
		/// be applied to any custom constraints added as part of this command.
		/// </summary>
		/// <param name="style">new algorithm name</param>
		public static void PrefDimDatumCstyle(string style)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefDimDatumCstyle(style);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefDimDatumCstyle");
			}
		}

		/// <summary>
		/// Configure the dimension "Datum" command. Set the layer to which the new default
		/// layer is to be issued.
		/// </summary>
		/// <param name="style">new name of the layer</param>
		public static void PrefDimDatumLstyle(string style)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefDimDatumLstyle(style);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefDimDatumLstyle");
			}
		}

		/// <summary>
		/// Configure the dimension "Distance" command. Set the constraint method that is to be
		/// applied to any custom constraints added as part of this command.
		/// </summary>
		/// <param name="style">new algorithm name</param>
		public static void PrefDimDistCstyle(string style)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefDimDistCstyle(style);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefDimDistCstyle");
			}
		}

		/// <summary>
		/// Configure the dimension "Distance" command. Set the layer to which the new default
		/// layer is to be issued.
		/// </summary>
		/// <param name="style">new name of the layer</param>
		public static void PrefDimDistLstyle(string style)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefDimDistLstyle(style);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefDimDistLstyle");
			}
		}

		/// <summary>
		/// be used for arrows that are fixed within range (see DimRateDesigner flag in
		/// AcquireContext.iFlags member).
		/// </summary>
		/// <param name="setting">if true, FixedRange attribute and priority will be
		/// set to the named line style ("Line" value) and priority of the named line style
		/// or 0 otherwise</param>
		public static void PrefDimFixedLeaders(bool setting)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefDimFixedLeaders(setting);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefDimFixedLeaders");
			}
		}

		/// <summary>
		/// Set the dimension object scale factor. The default object scale factor
		/// used by 3D Vertex when producing line approximations to arcs.
		/// </summary>
		/// <param name="setting">if true, the default object scale factor
		/// will be used</param>
		public static void PrefDimObjScale(bool setting)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefDimObjScale(setting);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefDimObjScale");
			}
		}

		/// <summary>
		/// Configure the dimension "Distance" command. Configure constraint options to include
		/// overshoot options in the prompt bar.  During execution overshoot length gives the
		/// length by which the dimension extension lines go beyond the dimension line.  Set to
		/// positive value to extend beyond, negative to fall short.
		/// </summary>
		/// <param name="overshoot">new value for the overshoot length; Uses the reference
		/// material as the material for the new value range</param>
		public static void PrefDimOvershoot(double overshoot)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefDimOvershoot(overshoot);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefDimOvershoot");
			}
		}

		/// <summary>
		/// Configure the dimension "Radius" command. Set the constraint method that is to
		/// be applied to any custom constraints added as part of this command.
		/// </summary>
		/// <param name="style">new algorithm name</param>
		public static void PrefDimRadiusCstyle(string style)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefDimRadiusCstyle(style);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefDimRadiusCstyle");
			}
		}

		/// <summary>
		/// Configure the dimension "Radius" command. Set the layer to which the new default
		/// layer is to be issued.
		/// </summary>
		/// <param name="style">new name of the layer</param>
		public static void PrefDimRadiusLstyle(string style)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefDimRadiusLstyle(style);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefDimRadiusLstyle");
			}
		}

		/// <summary>
		/// Configure the dimension "Run" command. Set the constraint method that is to be
		/// applied to any custom constraints added as part of this command.
		/// </summary>
		/// <param name="style">new algorithm name</param>
		public static void PrefDimRunCstyle(string style)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefDimRunCstyle(style);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefDimRunCstyle");
			}
		}

		/// <summary>
		/// Configure the dimension "Run" command. Set the layer to which the new default
		/// layer is to be issued.
		/// </summary>
		/// <param name="style">new name of the layer</param>
		public static void PrefDimRunLstyle(string style)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefDimRunLstyle(style);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefDimRunLstyle");
			}
		}

		/// <summary>
		/// Set the dimension use thousands separator configuration flag.
		/// </summary>
		/// <param name="useThousandSeparator">if true, the default
		/// use thousands separator flag will be used.</param>
		public static void PrefDimThousands(bool useThousandSeparator)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefDimThousands(useThousandSeparator);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefDimThousands");
			}
		}

		/// <summary>
		/// Configure the dimension "Distance" command. Configure constraint options to include
		/// undershoot options in the prompt bar.  During execution undershoot length gives the
		/// length by which the dimension extension lines go beyond the dimension line.  Set to
		/// positive value to extend beyond, negative to fall short.
		/// </summary>
		/// <param name="undershoot">new value for the undershoot length; Uses the reference
		/// material as the material for the new value range</param>
		public static void PrefDimUndershoot(double undershoot)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefDimUndershoot(undershoot);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefDimUndershoot");
			}
		}

		/// <summary>
		/// Set 2D Design.DWF compression configuration flag.
		/// </summary>
		/// <param name="compress">If true, set compression, deccompression
		/// if false.</param>
		[Obsolete("Setting removed")]
		public static void PrefDWFCompress(bool compress)
		{
			MCad.CadClearErrors();
			// The method is marked Obsolete, but it still calls the engine and still raises when
			// the status is 0.
			int status = MCad.CadPrefDWFCompress(compress);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefDWFCompress");
			}
		}

		/// <summary>
		/// Set the state of the configuration flag for writing DXF files in binary encoding
		/// </summary>
		/// <param name="binary"> If TRUE DXF files are written in binary encoding</param>
		public static void PrefDXFBinary(bool binary)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefDXFBinary(binary);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefDXFBinary");
			}
		}

		/// <summary>
		/// Configure the ExplodeWild option for DXF exports. Enables arbitrary selection of
		/// which GDS Intelligent Line attribute values to be translated and which should
		/// be exploded using explicit vertices.
		/// </summary>
		/// <param name="wildcard">Pattern to match the desired line atribute values.</param>
		public static void PrefDXFExplode(string wildcard)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefDXFExplode(wildcard);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefDXFExplode");
			}
		}

		/// <summary>
		/// Configure or show the DXF line type file in use for exports.
		/// </summary>
		/// <param name="fileName">File name to use as the line type DXF configuration file</param>
		public static void PrefDXFLineTypeFile(string fileName)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefDXFLineTypeFile(fileName);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefDXFLineTypeFile");
			}
		}

		/// <summary>
		/// Set the data precision of the numeric values in the DXF export files.
		/// </summary>
		/// <param name="places">Number of decimal places to use on the DXF export. 
		/// -1 -- Full precision,  4 -- Medium,  2 -- Low precision</param>
		public static void PrefDXFPlaces(int places)
		{
			MCad.CadClearErrors();
			// The value goes to the engine unchanged. -1, 4 and 2 are the documented settings, and
			// the wrapper does not check the range.
			int status = MCad.CadPrefDXFPlaces(places);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefDXFPlaces");
			}
		}

		/// <summary>
		/// Set or overide the Autodesk font mapping file for DXF translations.
		/// </summary>
		/// <param name="fileName">Name of the Autodesk font mapping file to use for DXF translations.</param>
		public static void PrefDXFTextStyleFile(string fileName)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefDXFTextStyleFile(fileName);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefDXFTextStyleFile");
			}
		}

		/// <summary>
		/// Set the site default DXF version
		/// </summary>
		/// <param name="version">DXF version the export will default to.</param>
		public static void PrefDXFVersion(DXFVersion version)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefDXFVersion(version);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefDXFVersion");
			}
		}

		/// <summary>
		/// Set the dynamic nature of the pointer position
		/// </summary>
		/// <param name="dynamic">when true the pointer position is dynamic, when
		/// false it is static</param>
		public static void PrefDynamicPointerPos(bool dynamic)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefDynamicPointerPos(dynamic);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefDynamicPointerPos");
			}
		}

		/// <summary>
		/// Prior to V8i, this command was used to assign the program associated with .epix
		/// raster images. However this is no longer supported in V8i so this call has effect
		/// until other 3rd party image formats are supported.
		/// </summary>
		/// <param name="fileName">name of the file to launch this file type</param>
		public static void PrefEpixEditor(string fileName)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefEpixEditor(fileName);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefEpixEditor");
			}
		}

		/// <summary>
		/// Configure whether the prompt bar is floating or not (if directly within a Get Hit
		/// macro).
		/// </summary>
		/// <param name="floating">sets the prompt bar to floating if true or anchors
		/// it if false</param>
		public static void PrefFloatingPromptBar(bool floating)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefFloatingPromptBar(floating);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefFloatingPromptBar");
			}
		}

		public static void PrefGreeking(int greeking)
		{
			MCad.CadClearErrors();
			// The greeking value goes to the engine unchecked. Only a status of 0 raises.
			int status = MCad.CadPrefGreeking(greeking);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefGreeking");
			}
		}

		/// <summary>
		/// Set the visible properties of an individual guide.
		/// </summary>
		/// <param name="pattern">the line pattern to display the new guide with</param>
		/// <param name="width">the line width of the new guide</param>
		/// <param name="colourIndex">the colour index of the new guide</param>
		/// <param name="red">the red component of the colour of the new guide</param>
		/// <param name="green">the green component of the colour of the new guide</param>
		/// <param name="blue">the blue component of the colour of the new guide</param>
		/// <param name="alpha">the alpha of the colour of the new guide</param>
		public static void PrefGuideStyle(GuideStyle pattern, int width, int colourIndex, int red, int green, int blue, int alpha)
		{
			MCad.CadClearErrors();
			// Colour index, RGB and alpha are all passed as ints without range checks.
			int status = MCad.CadPrefGuideStyle(pattern, width, colourIndex, red, green, blue, alpha);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefGuideStyle");
			}
		}

		/// <summary>
		/// Set the angles for offset along line lock for drawing tasks.
		/// </summary>
		/// <param name="numberOfAngles">the number of angles to set</param>
		/// <param name="angles">the angles to set</param>
		public static unsafe void PrefGuides(int numberOfAngles, Cad.Vector[] angles)
		{
			// The angle vectors must number at least numberOfAngles, because the engine reads that
			// many through the pinned pointer.
			if (angles.Length < numberOfAngles)
				ApiArraySizeError("Cad.PrefGuides", "angles");
			MCad.CadClearErrors();
			int status;
			// The vectors stay pinned only for the length of the native call.
			fixed(Cad.Vector* pAngles = angles)
			{
				// Perform call
				status = MCad.CadPrefGuides(numberOfAngles, pAngles);
			}
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefGuides");
			}
		}

		/// <summary>
		/// Configure the hit radii for the system. Set the method GDS uses to calculate these
		/// radii (0=automatic, 1=manual). The hit radii values will either be in screen pixels
		/// (automatic) or GDS Data Base Units (DBU). However, you can define different/custom
		/// hit radii for specific applications if needed. The hit radius for working with a user
		/// is also set via this call (noting that this value is always in screen pixels).
		/// </summary>
		/// <param name="method">whether to calculate the hit radius automatically or manually</param>
		/// <param name="normalHitRadius">the normal hit radius</param>
		/// <param name="bHitGeneral">whether or not to use the this radius in the general case</param>
		/// <param name="bHitTextOnly">whether to use the general hit radius case just for text</param>
		public static void PrefHitRadius(HitRadius method, int normalHitRadius, int bHitGeneral, int bHitTextOnly)
		{
			MCad.CadClearErrors();
			// bHitGeneral and bHitTextOnly are passed as ints, not bools, so the engine receives
			// whatever integer values the caller gives.
			int status = MCad.CadPrefHitRadius(method, normalHitRadius, bHitGeneral, bHitTextOnly);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefHitRadius");
			}
		}

		/// <summary>
		/// Configure or show the directory of raster/photo images to use by default.
		/// </summary>
		/// <param name="imgDir">new directory for images</param>
		public static void PrefImagesDir(string imgDir)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefImagesDir(imgDir);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefImagesDir");
			}
		}

		/// <summary>
		/// Assign the program associated with .JPEG (Joint Photographic Experts Group)
		/// texture files. This external program will open these files instead of the GDS
		/// program. Check the JPEG DIB editor setting.
		/// </summary>
		/// <param name="fileName">name of the file to launch this file type</param>
		public static void PrefJpegEditor(string fileName)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefJpegEditor(fileName);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefJpegEditor");
			}
		}

		/// <summary>
		/// Configure/Show the naming prompt type in the site (is it a prompt to assist the
		/// user in modifying a long name, a complete prompt define the name).
		/// </summary>
		/// <param name="applic">the assist choice you apply to your users</param>
		public static void PrefLayAssistApplic(NameAssist applic)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefLayAssistApplic(applic);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefLayAssistApplic");
			}
		}

		/// <summary>
		/// Configure the layer naming assist facility with a "new" version of its
		/// configuration file.
		/// </summary>
		/// <param name="fileName">the complete path name of the new naming assist
		/// configuration file</param>
		public static void PrefLayAssistCfg(string fileName)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefLayAssistCfg(fileName);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefLayAssistCfg");
			}
		}

		/// <summary>
		/// Configure/Show the type of layer name checking (if any) to occur when a name
		/// is assigned, in the site.
		/// </summary>
		/// <param name="setting">layer unique name type</param>
		public static void PrefLayNamesUnique(NameAssist setting)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefLayNamesUnique(setting);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefLayNamesUnique");
			}
		}

		/// <summary>
		/// Configure whether measure tasks use dialogue boxes, in the site.
		/// </summary>
		/// <param name="dialogue">use dialogue boxes if true</param>
		public static void PrefMeasureDialogues(bool dialogue)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefMeasureDialogues(dialogue);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefMeasureDialogues");
			}
		}

		/// <summary>
		/// Configure/Show the menu configuration file in use by the system.
		/// </summary>
		/// <param name="fileName">name of file holding menu configuration</param>
		public static void PrefMenuCfg(string fileName)
		{
			MCad.CadClearErrors();
			int status = MCad.CadPrefMenuCfg(fileName);
			if ( status == 0 )
			{
				ApiErrorException("Cad.PrefMenuCfg");
			}
		}
	}
}

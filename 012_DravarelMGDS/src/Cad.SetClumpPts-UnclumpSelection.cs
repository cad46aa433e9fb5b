using System;
using System.Text;

namespace Dravarel.MGDS
{
	public partial class Cad
	{
		/// <summary>Updates the three-dimensional clump path to the array of points pointed to by pointArray.</summary>
		/// <param name="nPoints">Number of points</param>
		/// <param name="pointArray">Array of points in model space</param>
		public static unsafe void SetClumpPts(int nPoints, Vector[] pointArray)
		{
			// The count is checked against the array length before anything is pinned, because the
			// native side reads nPoints vectors from the pointer and has no other way to know
			// where the array ends.
			if (pointArray.Length < nPoints)
				ApiArraySizeError("Cad.SetClumpPts", "pointArray");

			// Errors are cleared only after the argument check, so a rejected array leaves any
			// earlier native error state untouched.
			MCad.CadClearErrors();

			int result;
			// Pinning keeps the garbage collector from moving the array while native code reads
			// it. The pointer is only valid inside this statement, so the native call must not
			// keep it for later use.
			fixed (Vector* pointArrayPointer = pointArray)
				result = MCad.CadSetClumpPts(nPoints, pointArrayPointer);

			// A zero return from the native layer means failure. Any other value is success, and
			// the method returns nothing.
			if (result == 0)
				ApiErrorException("Cad.SetClumpPts");
		}

		/// <summary>Sets the current colour of all rendering output from MGDS.</summary>
		/// <param name="colour">Colour value</param>
		public static void SetColour(int colour)
		{
			// Clearing first ensures that a failure raised below reflects this call rather than an
			// error left by an earlier one.
			MCad.CadClearErrors();

			int result = MCad.CadSetColour(colour);

			if (result == 0)
				ApiErrorException("Cad.SetColour");
		}


		/// <summary>Sets the colour at 'Index' in the colour table of MGDS.</summary>
		/// <param name="colourIndex">Colour table index value in the range 0-15</param>
		/// <param name="red">Red tristimulus value in the range 0-65535</param>
		/// <param name="green">Green tristimulus value in the range 0-65535</param>
		/// <param name="blue">Blue tristimulus value in the range 0-65535</param>
		/// <param name="alpha">Opacity value in the range 0-65535 with 0 for transparent through to 65535 for opaque</param>
		public static void SetColourEx(int colourIndex, int red, int green, int blue, int alpha)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetColourEx(colourIndex, red, green, blue, alpha);

			if (result == 0)
				ApiErrorException("Cad.SetColourEx");
		}


		/// <summary>Updates the current instance of an object.</summary>
		/// <param name="filename">Name of current CAD design file.</param>
		/// <param name="lname">Descriptive name of layer.</param>
		/// <param name="llink">Unique layer ID.</param>
		/// <param name="oname">Descriptive name of object.</param>
		/// <param name="olink">Unique object ID.</param>
		public static void SetCurInstance(string filename, string lname, int llink, string oname, int olink)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetCurInstance(filename, lname, llink, oname, olink);

			if (result == 0)
				ApiErrorException("Cad.SetCurInstance");
		}

		/// <summary>Sets the current mouse cursor shape from a .cur file.</summary>
		/// <param name="filename">Filename of .cur file which can be associated with either
		/// command-name (.dll or exe) file or a stand-alone .cur file.</param>
		public static void SetCursorFromFile(string filename)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetCursorFromFile(filename);

			if (result == 0)
				ApiErrorException("Cad.SetCursorFromFile");
		}

		/// <summary>Sets the style in which lines of symbolic text should be drawn.</summary>
		/// <param name="lstyle">The line style to use</param>
		public static void SetEditLineStyle(string lstyle)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetEditLineStyle(lstyle);

			if (result == 0)
				ApiErrorException("Cad.SetEditLineStyle");
		}

		/// <summary>Sets the material with which the 2D object should be rendered.</summary>
		/// <param name="material">Material to be used</param>
		public static void SetEditMaterial(string material)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetEditMaterial(material);

			if (result == 0)
				ApiErrorException("Cad.SetEditMaterial");
		}


		/// <summary>Sets the colour with which lines of symbolic text should be drawn.</summary>
		/// <param name="colour">The colour to use</param>
		public static void SetEditColour(string colour)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetEditColour(colour);

			if (result == 0)
				ApiErrorException("Cad.SetEditColour");
		}


		/// <summary>Sets the editing object.</summary>
		/// <param name="objName">The name to which the editing object is reserved</param>
		public static void SetEditObj(string objName)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetEditObj(objName);

			if (result == 0)
				ApiErrorException("Cad.SetEditObj");
		}


		/// <summary>Sets the style in which symbolic text is to be drawn.</summary>
		/// <param name="cstyle">Text character style to use</param>
		public static void SetEditText(string cstyle)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetEditText(cstyle);

			if (result == 0)
				ApiErrorException("Cad.SetEditText");
		}

		/// <summary>Sets the name of the material which should be used for (the front-facing side of) new 3D face primitives.</summary>
		/// <param name="material">Name of material to use for new mesh faces</param>
		public static void SetFaceMaterial(string material)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetFaceMaterial(material);

			if (result == 0)
				ApiErrorException("Cad.SetFaceMaterial");
		}


		/// <summary>Sets the current snap multiplier facet.</summary>
		/// <param name="n">Current snap multiplier facet</param>
		public static void SetFacet(int n)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetFacet(n);

			if (result == 0)
				ApiErrorException("Cad.SetFacet");
		}


		/// <summary>Updates grid information.</summary>
		/// <param name="gridState">Specify grid state</param>
		/// <param name="xgrid">Specify grid X spacing in the current units</param>
		/// <param name="ygrid">Specify grid Y spacing in the current units</param>
		public static void SetGrid(GridStatus gridState, double xgrid, double ygrid)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetGrid(gridState, xgrid, ygrid);

			if (result == 0)
				ApiErrorException("Cad.SetGrid");
		}


		/// <summary>Sets the size and angle of the rectangular grid.</summary>
		/// <param name="xgrid">X spacing of grid points</param>
		/// <param name="ygrid">Y spacing of grid points</param>
		/// <param name="options">One of more of the following: /SHOW, /BIP, /POINTS, /DOTS, /LINES, /ANGLE:n.nn, /OFFSET:n.nn,n.nn, /COLOUR:name</param>
		public static void SetGridEx(double xgrid, double ygrid, string options)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetGridEx(xgrid, ygrid, options);

			if (result == 0)
				ApiErrorException("Cad.SetGridEx");
		}


		/// <summary>Sets the justification style available for symbolic text.</summary>
		/// <param name="just">The style to use: Left, Centre, or Right.</param>
		public static void SetJust(string just)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetJust(just);

			if (result == 0)
				ApiErrorException("Cad.SetJust");
		}

		/// <summary>Sets the current 2D layer.</summary>
		/// <param name="llink">Unique layer ID</param>
		public static void SetLayer(int llink)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetLayer(llink);

			if (result == 0)
				ApiErrorException("Cad.SetLayer");
		}


		/// <summary>Sets the current light style name.</summary>
		/// <param name="light">Light style name</param>
		public static void SetLight(string light)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetLight(light);

			if (result == 0)
				ApiErrorException("Cad.SetLight");
		}

		/// <summary>Sets the style in which subsequent objects should be drawn on screen.</summary>
		/// <param name="lstyle">Line style name</param>
		public static void SetLineStyle(string lstyle)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetLineStyle(lstyle);

			if (result == 0)
				ApiErrorException("Cad.SetLineStyle");
		}


		/// <summary>Sets the position of the mouse on the screen.</summary>
		/// <param name="pos">A point in the current units on the design sheet</param>
		public static void SetMousePos(Vector pos)
		{
			MCad.CadClearErrors();

			// pos is passed by reference to a local copy of the value parameter, so the caller's
			// Vector is not affected by anything the native side writes.
			int result = MCad.CadSetMousePos(ref pos);

			if (result == 0)
				ApiErrorException("Cad.SetMousePos");
		}

		/// <summary>Updates the object in the linked instance.</summary>
		/// <param name="llink">Unique layer ID</param>
		/// <param name="olink">Unique object ID</param>
		public static void SetObject(int llink, int olink)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetObject(llink, olink);

			if (result == 0)
				ApiErrorException("Cad.SetObject");
		}

		/// <summary>Defines the view in terms of the design data coordiantes visible at the four corners of the picture.</summary>
		/// <param name="pointArray4">Four corner Cad.Vectors for Data at the four corners of the photo, in order lIhi, lIlo, rVhi, rVlo.
		/// Coordinates are most-negative in lIhi; then most positive in X, least negative in Y for lIlo;
		/// most positive in Y, least negative in X for rVhi; and most positive in both X and Y for rVlo</param>
		public static unsafe void SetPhotoCorners(Vector[] pointArray4)
		{
			// SetPhotoCorners sends no count, so the native side assumes exactly four vectors in
			// the order lIhi, lIlo, rVhi, rVlo. Extra elements beyond four are ignored.
			if (pointArray4.Length < 4)
				ApiArraySizeError("Cad.SetPhotoCorners", "pointArray4");

			MCad.CadClearErrors();

			int result;
			// The array stays pinned only for the duration of the call, for the same reason as in
			// SetClumpPts.
			fixed (Vector* pointArrayPointer = pointArray4)
				result = MCad.CadSetPhotoCorners(pointArrayPointer);

			if (result == 0)
				ApiErrorException("Cad.SetPhotoCorners");
		}


		/// <summary>Defines the horizontal and vertical extent of the photo.</summary>
		/// <param name="xlo">Minimum X-coordinate</param>
		/// <param name="ylo">Minimum Y-coordinate</param>
		/// <param name="xhi">Maximum X-coordinate</param>
		/// <param name="yhi">Maximum Y-coordinate</param>
		public static void SetPhotoExtent(double xlo, double ylo, double xhi, double yhi)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetPhotoExtent(xlo, ylo, xhi, yhi);

			if (result == 0)
				ApiErrorException("Cad.SetPhotoExtent");
		}

		/// <summary>Defines the position of the implied 'camera' in terms of the x, y, and z coordinates of the eye point.</summary>
		/// <param name="eyePos">Position of eye in model space</param>
		public static void SetPhotoEye(Vector eyePos)
		{
			MCad.CadClearErrors();

			// This passes a reference to a local copy of the vector, as in SetMousePos.
			int result = MCad.CadSetPhotoEye(ref eyePos);

			if (result == 0)
				ApiErrorException("Cad.SetPhotoEye");
		}


		/// <summary>Sets photo parameters from the current projection.</summary>
		/// <param name="constrain">Keep flags value</param>
		public static void SetPhotoFromCurProjection(PhotoKeep constrain)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetPhotoFromCurProjection(constrain);

			if (result == 0)
				ApiErrorException("Cad.SetPhotoFromCurProjection");
		}

		/// <summary>Defines the position in three dimensions to which the camera is to be directed.</summary>
		/// <param name="lookPos">Position of look in model space</param>
		public static void SetPhotoLook(Vector lookPos)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetPhotoLook(ref lookPos);

			if (result == 0)
				ApiErrorException("Cad.SetPhotoLook");
		}


		/// <summary>Defines the overall quality of rendered image produced.</summary>
		/// <param name="quality">Quality of a real-world produced image description</param>
		/// <param name="angle">Screen orientation angle in degrees</param>
		/// <param name="rotation">Rotation angle in degrees from the z-axis</param>
		public static void SetPhotoQuality(Quality quality, double angle, double rotation)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetPhotoQuality(quality, angle, rotation);

			if (result == 0)
				ApiErrorException("Cad.SetPhotoQuality");
		}


		/// <summary>Sets the source of photo information.</summary>
		/// <param name="photoSource">Photo Source @See PhotoSource</param>
		public static void SetPhotoSource(string photoSource)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetPhotoSource(photoSource);

			if (result == 0)
				ApiErrorException("Cad.SetPhotoSource");
		}


		/// <summary>Sets the current primitive in the linked instance.</summary>
		/// <param name="llink">Unique layer ID</param>
		/// <param name="olink">Unique object ID</param>
		/// <param name="plink">Unique primitive ID</param>
		public static void SetPrimitive(int llink, int olink, int plink)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetPrimitive(llink, olink, plink);

			if (result == 0)
				ApiErrorException("Cad.SetPrimitive");
		}

		/// <summary>Updates the scanned polygon to the array of points pointed to by pointArray.</summary>
		/// <param name="nPoints">Number of points</param>
		/// <param name="pointArray">Array of points in model space</param>
		public static unsafe void SetScanPoly(int nPoints, Vector[] pointArray)
		{
			// The scan polygon uses the same count-versus-length guard as SetClumpPts. A shorter
			// array would let the native side read past its end.
			if (pointArray.Length < nPoints)
				ApiArraySizeError("Cad.SetScanPoly", "pointArray");

			MCad.CadClearErrors();

			int result;
			// The array is pinned so that its address stays fixed while the native side walks
			// nPoints entries.
			fixed (Vector* pointArrayPointer = pointArray)
				result = MCad.CadSetScanPoly(nPoints, pointArrayPointer);

			if (result == 0)
				ApiErrorException("Cad.SetScanPoly");
		}

		/// <summary>Updates the selection polygon to the array of points pointed to by pointArray.</summary>
		/// <param name="nPoints">Number of points</param>
		/// <param name="pointArray">Array of points in model space</param>
		public static unsafe void SetSelPoly(int nPoints, Vector[] pointArray)
		{
			// The selection polygon is guarded the same way. nPoints may be smaller than the
			// array, and then only the leading entries are used.
			if (pointArray.Length < nPoints)
				ApiArraySizeError("Cad.SetSelPoly", "pointArray");

			MCad.CadClearErrors();

			int result;
			// The array is pinned only for the duration of the native call.
			fixed (Vector* pointArrayPointer = pointArray)
				result = MCad.CadSetSelPoly(nPoints, pointArrayPointer);

			if (result == 0)
				ApiErrorException("Cad.SetSelPoly");
		}


		/// <summary>Sets the characteristics of the snap bitmap.</summary>
		/// <param name="options">One of more of the following: /SHOW, /BIP, /POINTS, /DOTS, /LINES, /COLOUR:name, /SIZE:n</param>
		public static void SetSnapBitmap(string options)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetSnapBitmap(options);

			if (result == 0)
				ApiErrorException("Cad.SetSnapBitmap");
		}

		/// <summary>Sets the position of the snap.</summary>
		/// <param name="pos">Point on the data</param>
		public static void SetSnapPos(Vector pos)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetSnapPos(ref pos);

			if (result == 0)
				ApiErrorException("Cad.SetSnapPos");
		}


		/// <summary>Sets the name of the material which should be used for (the inside of) new 3D solid extrusion primitives.</summary>
		/// <param name="material">Name of material to use for new solid extrusions</param>
		public static void SetSolidMaterial(string material)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetSolidMaterial(material);

			if (result == 0)
				ApiErrorException("Cad.SetSolidMaterial");
		}

		/// <summary>Sets the appropriate units of measurements.</summary>
		/// <param name="units">Specify units of measurement</param>
		/// <param name="dp">Number of decimal places to which units should be displayed subsequently</param>
		public static void SetUnits(string units, int dp)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetUnits(units, dp);

			if (result == 0)
				ApiErrorException("Cad.SetUnits");
		}


		/// <summary>Changes the view nudge mode.</summary>
		/// <param name="mode">Nudge control mode</param>
		public static void SetViewNudgeMode(ViewNudge mode)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetViewNudgeMode(mode);

			if (result == 0)
				ApiErrorException("Cad.SetViewNudgeMode");
		}

		/// <summary>Specifies a field-of-view angle in degrees.</summary>
		/// <param name="viewAngle">Specify horizontal and vertical viewing angle input in degrees.</param>
		public static void SetWndAngle(double viewAngle)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetWndAngle(viewAngle);

			if (result == 0)
				ApiErrorException("Cad.SetWndAngle");
		}

		/// <summary>Sets the current initial named view of picture, or to 'All' .</summary>
		/// <param name="viewName">The name of the initial view to display in the picture window</param>
		public static void SetWndDefaultView(string viewName)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetWndDefaultView(viewName);

			if (result == 0)
				ApiErrorException("Cad.SetWndDefaultView");
		}


		/// <summary>Deletes the view named.</summary>
		/// <param name="viewName">View name</param>
		public static void SetWndDeleteNamedView(string viewName)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetWndDeleteNamedView(viewName);

			if (result == 0)
				ApiErrorException("Cad.SetWndDeleteNamedView");
		}

		/// <summary>Specifies the view's input dimensions.</summary>
		/// <param name="dimWnd">ID of the window whose dimensions are to be returned</param>
		public static void SetWndDimension(WndDimension dimWnd)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetWndDimension(dimWnd);

			if (result == 0)
				ApiErrorException("Cad.SetWndDimension");
		}


		/// <summary>Defines the horizontal and vertical extent of the view.</summary>
		/// <param name="xlo">Minimum X-coordinate</param>
		/// <param name="ylo">Minimum Y-coordinate</param>
		/// <param name="xhi">Maximum X-coordinate</param>
		/// <param name="yhi">Maximum Y-coordinate</param>
		public static void SetWndExtent(double xlo, double ylo, double xhi, double yhi)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetWndExtent(xlo, ylo, xhi, yhi);

			if (result == 0)
				ApiErrorException("Cad.SetWndExtent");
		}

		/// <summary>Defines the position in three dimensions from which the image should be projected.</summary>
		/// <param name="eyePos">Position of virtual camera</param>
		public static void SetWndEye(Vector eyePos)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetWndEye(ref eyePos);

			if (result == 0)
				ApiErrorException("Cad.SetWndEye");
		}

		/// <summary>Sets WndView parameters from the current projection.</summary>
		public static void SetWndFromCurProjection()
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetWndFromCurProjection();

			if (result == 0)
				ApiErrorException("Cad.SetWndFromCurProjection");
		}


		/// <summary>Defines the window handle.</summary>
		/// <param name="cadHwnd">handle of desired display window.</param>
		public static void SetWndHandle(int cadHwnd)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetWndHandle(cadHwnd);

			if (result == 0)
				ApiErrorException("Cad.SetWndHandle");
		}

		/// <summary>Sets if windows should be drawn with hidden line removal or not.</summary>
		/// <param name="hidden">Hide mode</param>
		public static void SetWndHide(HideMode hidden)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetWndHide(hidden);

			if (result == 0)
				ApiErrorException("Cad.SetWndHide");
		}

		/// <summary>Sets the textual label appearing in the current view's title-bar.</summary>
		/// <param name="wndLabel">Name of view displayed in current view's title bar</param>
		public static void SetWndLabel(string wndLabel)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetWndLabel(wndLabel);

			if (result == 0)
				ApiErrorException("Cad.SetWndLabel");
		}


		/// <summary>Defines the position in three dimensions to which the view is to be directed.</summary>
		/// <param name="lookAt">Position on which to focus in model space</param>
		public static void SetWndLook(Vector lookAt)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetWndLook(ref lookAt);

			if (result == 0)
				ApiErrorException("Cad.SetWndLook");
		}


		/// <summary>Sets the name of the current view.</summary>
		/// <param name="wndName">View name</param>
		public static void SetWndName(string wndName)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetWndName(wndName);

			if (result == 0)
				ApiErrorException("Cad.SetWndName");
		}

		/// <summary>Rotates the current paper space view to ensure appropriate orientation.</summary>
		/// <param name="args">Space delimited list of command flags and string options</param>
		public static void SetWndPaper(string args)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetWndPaper(args);

			if (result == 0)
				ApiErrorException("Cad.SetWndPaper");
		}

		/// <summary>Sets the display position of the MicroGDS window.</summary>
		/// <param name="left">Left edge of the windows position</param>
		/// <param name="top">Top edge of the windows position</param>
		/// <param name="right">Right edge of the windows position</param>
		/// <param name="bottom">Bottom edge of the windows position</param>
		public static void SetWndPos(int left, int top, int right, int bottom)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetWndPos(left, top, right, bottom);

			if (result == 0)
				ApiErrorException("Cad.SetWndPos");
		}

		/// <summary>Sets the number of previous views to be en-cached.</summary>
		/// <param name="prev">The number of previous views to be cached</param>
		public static void SetWndPreviousView(int prev)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetWndPreviousView(prev);

			if (result == 0)
				ApiErrorException("Cad.SetWndPreviousView");
		}

		/// <summary>Sets the current window's projection to be perspective or parallel.</summary>
		/// <param name="prjWnd">Projection mode to use</param>
		public static void SetWndProjection(WndProjection prjWnd)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetWndProjection(prjWnd);

			if (result == 0)
				ApiErrorException("Cad.SetWndProjection");
		}

		/// <summary>Sets the required window quality @See Quality .</summary>
		/// <param name="wndQual">Quality value</param>
		public static void SetWndQuality(Quality wndQual)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetWndQuality(wndQual);

			if (result == 0)
				ApiErrorException("Cad.SetWndQuality");
		}


		/// <summary>Renames a view.</summary>
		/// <param name="oldName">Old view name</param>
		/// <param name="newName">New view name</param>
		public static void SetWndRenameView(string oldName, string newName)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetWndRenameView(oldName, newName);

			if (result == 0)
				ApiErrorException("Cad.SetWndRenameView");
		}

		/// <summary>Restores to the view named.</summary>
		/// <param name="viewName">View name</param>
		public static void SetWndRestoreNamedView(string viewName)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetWndRestoreNamedView(viewName);

			if (result == 0)
				ApiErrorException("Cad.SetWndRestoreNamedView");
		}


		/// <summary>Sets whether object intersection is to be shown or not.</summary>
		/// <param name="show">Specify /SHOW_INTERSECT or /NO_SHOW_INTERSECT</param>
		public static void SetWndShowIntersect(bool show)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetWndShowIntersect(show);

			if (result == 0)
				ApiErrorException("Cad.SetWndShowIntersect");
		}

		/// <summary>Sets how new renditions should be carried out.</summary>
		/// <param name="fade">Smooth/fade mode</param>
		public static void SetWndShowSmooth(SmoothFade fade)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetWndShowSmooth(fade);

			if (result == 0)
				ApiErrorException("Cad.SetWndShowSmooth");
		}


		/// <summary>Gets WndView parameters from the current projection.</summary>
		/// <param name="viewName">View name</param>
		public static void SetWndViewFromCurProjection(string viewName)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetWndViewFromCurProjection(viewName);

			if (result == 0)
				ApiErrorException("Cad.SetWndViewFromCurProjection");
		}

		/// <summary>Starts a search for a view with a name that matches the wildcard string specified.</summary>
		/// <param name="wildcard">View name wildcard</param>
		/// <param name="viewName">Name of the view</param>
		public static bool SetWndViewScanStart(string wildcard, out string viewName)
		{
			// The capacity is passed to the native side as the buffer size, so it limits how many
			// characters of the name can be written back.
			StringBuilder viewNameSB = new StringBuilder(1281);

			MCad.CadClearErrors();

			// Here zero means either that no view matched or that an error occurred. This is why
			// the "IfAny" variant is used: it raises only when an error was actually recorded.
			int result = MCad.CadSetWndViewScanStartF(wildcard, viewNameSB, viewNameSB.Capacity);

			if (result == 0)
				ApiErrorExceptionIfAny("Cad.SetWndViewScanStart");

			// viewName is always assigned, even when the scan found nothing, because an out
			// parameter must be set before returning. Callers should test the return value first.
			viewName = viewNameSB.ToString();

			// True means a name was found. Keep calling SetWndViewNext until it returns false.
			return (result != 0);
		}

		/// <summary>Continues a search for a view with a name that matches the wildcard string given in the call to SetWndViewScanStart.</summary>
		/// <param name="viewName">Name of the view</param>
		public static bool SetWndViewNext(out string viewName)
		{
			// Continuing the scan depends on state left by SetWndViewScanStart, so that method
			// must have been called first.
			StringBuilder viewNameSB = new StringBuilder(1281);

			MCad.CadClearErrors();

			int result = MCad.CadSetWndViewNextF(viewNameSB, viewNameSB.Capacity);

			// A zero result is the normal end of the scan unless an error was recorded.
			if (result == 0)
				ApiErrorExceptionIfAny("Cad.SetWndViewNext");

			viewName = viewNameSB.ToString();

			return (result != 0);
		}

		/// <summary>Sets a a text style used for XML data to the definition provided in 'defn'.</summary>
		/// <param name="defn">The attribute style definition</param>
		public static void SetXMLAttrstyle(string defn)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetXMLAttrstyle(defn);

			if (result == 0)
				ApiErrorException("Cad.SetXMLAttrstyle");
		}

		/// <summary>Sets a a text style used for XML data to the definition provided in 'defn'.</summary>
		/// <param name="defn">The character style definition</param>
		public static void SetXMLCharstyle(string defn)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetXMLCharstyle(defn);

			if (result == 0)
				ApiErrorException("Cad.SetXMLCharstyle");
		}

		/// <summary>Sets projection parameters from the XML character stream provided.</summary>
		/// <param name="xml">The well formed and schema-validated XML character stream</param>
		public static void SetXMLCurProjection(string xml)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetXMLCurProjection(xml);

			if (result == 0)
				ApiErrorException("Cad.SetXMLCurProjection");
		}

		/// <summary>Sets a light style to the definition provided in 'defn'.</summary>
		/// <param name="defn">The definition of the light style definition </param>
		public static void SetXMLLightstyle(string defn)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetXMLLightstyle(defn);

			if (result == 0)
				ApiErrorException("Cad.SetXMLLightstyle");
		}

		/// <summary>Sets a line style to the definition provided in 'defn'.</summary>
		/// <param name="defn">The definition of the line style definition </param>
		public static void SetXMLLinestyle(string defn)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetXMLLinestyle(defn);

			if (result == 0)
				ApiErrorException("Cad.SetXMLLinestyle");
		}

		/// <summary>Sets a material to the definition provided in 'defn'.</summary>
		/// <param name="defn">The definition of the material style definition </param>
		public static void SetXMLMatstyle(string defn)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetXMLMatstyle(defn);

			if (result == 0)
				ApiErrorException("Cad.SetXMLMatstyle");
		}

		/// <summary>Sets an XML conformance reference, either local or remote.</summary>
		/// <param name="defn">The definition of the reference schema</param>
		public static void SetXMLSchema(string defn)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSetXMLSchema(defn);

			if (result == 0)
				ApiErrorException("Cad.SetXMLSchema");
		}

		/// <summary>Slices the current selection into two differing halves of a single clump, each half containing a supplied start/end point.</summary>
		/// <param name="delFlag">Delete original flag</param>
		public static void SliceSel(Slice delFlag)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSliceSel(delFlag);

			if (result == 0)
				ApiErrorException("Cad.SliceSel");
		}

		/// <summary>Snips the current selection into seperate clumps.</summary>
		/// <param name="delFlag">Delete original flag</param>
		public static void SnipSel(Snip delFlag)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSnipSel(delFlag);

			if (result == 0)
				ApiErrorException("Cad.SnipSel");
		}


		/// <summary>Adds the specified primitive to each of the selected solid objects.</summary>
		/// <param name="llink">Unique layer ID</param>
		/// <param name="olink">Unique object ID</param>
		/// <param name="plink">Unique primitive ID</param>
		public static void SolidAdd(int llink, int olink, int plink)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSolidAdd(llink, olink, plink);

			if (result == 0)
				ApiErrorException("Cad.SolidAdd");
		}


		/// <summary>Uses each primitive in the specific workpiece object to add to each of the selected solid objects.</summary>
		/// <param name="llink">Unique Layer ID</param>
		/// <param name="olink">Unique Conflict Object ID</param>
		/// <param name="plink">Unique Primitive ID</param>
		/// <param name="copy">True if a copy of the workpiece is to be added, else false</param>
		public static void SolidAddWorkpiece(int llink, int olink, int plink, bool copy)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSolidAddWorkpiece(llink, olink, plink, copy);

			if (result == 0)
				ApiErrorException("Cad.SolidAddWorkpiece");
		}

		/// <summary>Checks for clashes of the specified primitive with each of the selected solid objects.</summary>
		/// <param name="llink">Unique layer ID</param>
		/// <param name="olink">Unique object ID</param>
		/// <param name="plink">Unique primitive ID</param>
		/// <returns>CLASH_NONE, CLASH_WITHIN, CLASH_INTERSECT</returns>
		public static Clash SolidCheckClash(int llink, int olink, int plink)
		{
			MCad.CadClearErrors();

			// Zero is raised as an error, so only nonzero native results are ever cast to Clash.
			int result = MCad.CadSolidCheckClash(llink, olink, plink);

			if (result == 0)
				ApiErrorException("Cad.SolidCheckClash");

			// This cast does not check the value. Any nonzero integer from the native side becomes
			// a Clash value even if it matches no named member.
			return (Clash)result;
		}


		/// <summary>Intersects the specified primitive with each of the selected solid objects.</summary>
		/// <param name="llink">Unique layer ID</param>
		/// <param name="olink">Unique conflict object ID</param>
		/// <param name="plink">Unique primitive ID</param>
		public static void SolidIntersect(int llink, int olink, int plink)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSolidIntersect(llink, olink, plink);

			if (result == 0)
				ApiErrorException("Cad.SolidIntersect");
		}


		/// <summary>Intersects the specified workpiece object with each of the selected solid objects.</summary>
		/// <param name="llink">Unique layer ID</param>
		/// <param name="olink">Unique conflict object ID</param>
		/// <param name="plink">Unique primitive ID</param>
		/// <param name="copy">True if a copy of the workpiece is to be added, else false</param>
		public static void SolidIntersectSelection(int llink, int olink, int plink, bool copy)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSolidIntersectSelection(llink, olink, plink, copy);

			if (result == 0)
				ApiErrorException("Cad.SolidIntersectSelection");
		}


		/// <summary>Uses the specified primitive to subtract from each of the selected solid objects.</summary>
		/// <param name="llink">Unique layer ID</param>
		/// <param name="olink">Unique object ID</param>
		/// <param name="plink">Unique primitive ID</param>
		public static void SolidSubtract(int llink, int olink, int plink)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSolidSubtract(llink, olink, plink);

			if (result == 0)
				ApiErrorException("Cad.SolidSubtract");
		}


		/// <summary>Subtracts the specified workpiece object from each of the selected solid objects.</summary>
		/// <param name="llink">Unique layer ID</param>
		/// <param name="olink">Unique object ID</param>
		/// <param name="plink">Unique primitive ID</param>
		/// <param name="copy">True if a copy of the workpiece is to be added, else false</param>
		public static void SolidSubtractSelection(int llink, int olink, int plink, bool copy)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSolidSubtractSelection(llink, olink, plink, copy);

			if (result == 0)
				ApiErrorException("Cad.SolidSubtractSelection");
		}


		/// <summary>Uses each primitive in the specific workpiece object to subtract from each of the selected solid objects.</summary>
		/// <param name="llink">Unique Layer ID</param>
		/// <param name="olink">Unique Conflict Object ID</param>
		/// <param name="plink">Unique Primitive ID</param>
		/// <param name="copy">True if a copy of the workpiece is to be added, else false</param>
		public static void SolidSubtractWorkpiece(int llink, int olink, int plink, bool copy)
		{
			MCad.CadClearErrors();

			int result = MCad.CadSolidSubtractWorkpiece(llink, olink, plink, copy);

			if (result == 0)
				ApiErrorException("Cad.SolidSubtractWorkpiece");
		}


		/// <summary>Starts MicroGDS and loads a given file, waiting for MicroGDS to be ready for accepting commands.</summary>
		/// <param name="fileType">File type</param>
		/// <param name="timeout">Timeout in seconds</param>
		public static int StartMicroGDS(StartFileType fileType, int timeout)
		{
			MCad.CadClearErrors();

			// The native result is returned to the caller unchanged, and it is always nonzero when
			// this method returns normally.
			int result = MCad.CadStartMicroGDS(fileType, timeout);

			if (result == 0)
				ApiErrorException("Cad.StartMicroGDS");

			return result;
		}

		/// <summary>Sets the directory path in which all subsequent style files will be found.</summary>
		/// <param name="path">Path to find all subsequent styles</param>
		public static void StylePath(string path)
		{
			MCad.CadClearErrors();

			int result = MCad.CadStylePath(path);

			if (result == 0)
				ApiErrorException("Cad.StylePath");
		}


		/// <summary>Starts a search for all styles defined currently loaded.</summary>
		/// <param name="styleType">Style type to be found</param>
		/// <param name="sName">Style Name found</param>
		public static bool StyleScan(Style styleType, out string sName)
		{
			// The buffer is sized the same as in the view scan. The capacity bounds what the
			// native side may write.
			StringBuilder sNameSB = new StringBuilder(STYLE_NAME_BUFSIZE);

			MCad.CadClearErrors();

			// Zero here can mean that no style of this type is loaded, so it is not treated as a
			// failure unless an error was recorded.
			int result = MCad.CadStyleScanF(styleType, sNameSB, sNameSB.Capacity);

			if (result == 0)
				ApiErrorExceptionIfAny("Cad.StyleScan");

			sName = sNameSB.ToString();

			// True means sName holds a style name. Follow up with StyleScanNext using the same
			// styleType.
			return (result != 0);
		}

		/// <summary>Continues the search for all styles defined currently loaded.</summary>
		/// <param name="styleType">Style type to be found</param>
		/// <param name="sName">Style Name found</param>
		public static bool StyleScanNext(Style styleType, out string sName)
		{
			StringBuilder sNameSB = new StringBuilder(STYLE_NAME_BUFSIZE);

			MCad.CadClearErrors();

			// The native side continues the scan begun by StyleScan. Zero without a recorded error
			// marks the end of the list.
			int result = MCad.CadStyleScanNextF(styleType, sNameSB, sNameSB.Capacity);

			if (result == 0)
				ApiErrorExceptionIfAny("Cad.StyleScanNext");

			sName = sNameSB.ToString();

			return (result != 0);
		}

		/// <summary>Sweeps the current selection through a three-dimensional path between the points specified.</summary>
		/// <param name="pathStart">Start position of sweep path</param>
		/// <param name="pathEnd">End position of sweep path</param>
		/// <param name="wholePri">Whole primitive flag</param>
		public static void SweepSel(Vector pathStart, Vector pathEnd, bool wholePri)
		{
			MCad.CadClearErrors();

			// pathStart and pathEnd are passed by reference to copies local to this method, so the
			// caller's vectors are not changed.
			int result = MCad.CadSweepSel(ref pathStart, ref pathEnd, wholePri);

			if (result == 0)
				ApiErrorException("Cad.SweepSel");
		}

		/// <summary>Creates a toolbar with the given name, contents and position.</summary>
		/// <param name="tbName">Toolbar name</param>
		/// <param name="dock">Dockboard flag</param>
		/// <param name="tbNameBeside">Name of toolbar beside which to insert this one</param>
		/// <param name="xpos">X position of the toolbar</param>
		/// <param name="ypos">Y position of the toolbar</param>
		public static void TBarCustomCreate(string tbName, Docking dock, string tbNameBeside, int xpos, int ypos)
		{
			MCad.CadClearErrors();

			int result = MCad.CadTBarCustomCreate(tbName, dock, tbNameBeside, xpos, ypos);

			if (result == 0)
				ApiErrorException("Cad.TBarCustomCreate");
		}

		/// <summary>Deletes the toolbar with the given name, if it exists.</summary>
		/// <param name="tbName">Toolbar name</param>
		public static void TBarDelete(string tbName)
		{
			MCad.CadClearErrors();

			int result = MCad.CadTBarDelete(tbName);

			if (result == 0)
				ApiErrorException("Cad.TBarDelete");
		}


		/// <summary>Enables or disables the toolbar item with the given tag name, if it exists.</summary>
		/// <param name="tbName">Toolbar name</param>
		/// <param name="tagName">Tag name</param>
		/// <param name="enable">Whether to enable (true) or to disable (flase)</param>
		public static void TBarEnableItem(string tbName, string tagName, bool enable)
		{
			MCad.CadClearErrors();

			int result = MCad.CadTBarEnableItem(tbName, tagName, enable);

			if (result == 0)
				ApiErrorException("Cad.TBarEnableItem");
		}

		/// <summary>Gets the 'pressed-in' state of the toolbar item with the given tag name, if it exists.</summary>
		/// <param name="check">Whether the button is currently in pressed-in (check == true) or out state (check == false)</param>
		/// <param name="tbName">Toolbar name</param>
		/// <param name="tagName">Tag name</param>
		public static void TBarGetCheckButton(out bool check, string tbName, string tagName)
		{
			MCad.CadClearErrors();

			// check is assigned by the native call even when it then fails. In that case the
			// exception is raised and the value is not meant to be used.
			int result = MCad.CadTBarGetCheckButton(out check, tbName, tagName);

			if (result == 0)
				ApiErrorException("Cad.TBarGetCheckButton");
		}

		/// <summary>Gets the text of the toolbar item with the given tag name, if it exists.</summary>
		/// <param name="editText">Edit text</param>
		/// <param name="tbName">Toolbar name</param>
		/// <param name="tagName">Tag name</param>
		public static void TBarGetEditItemText(out string editText, string tbName, string tagName)
		{
			// The buffer is allocated with MEDIUM_BUFSIZE capacity, and that capacity is passed as
			// the limit on the text written back.
			StringBuilder editTextSB = new StringBuilder(MEDIUM_BUFSIZE);

			MCad.CadClearErrors();

			int result = MCad.CadTBarGetEditItemTextF(editTextSB, editTextSB.Capacity, tbName, tagName);

			if (result == 0)
				ApiErrorException("Cad.TBarGetEditItemText");

			// This line is reached only on success, because a zero result has already raised.
			editText = editTextSB.ToString();
		}

		/// <summary>Gets the number of items on the toolbar.</summary>
		/// <param name="count">Item count</param>
		/// <param name="tbName">Toolbar name</param>
		public static void TBarGetItemCount(out int count, string tbName)
		{
			MCad.CadClearErrors();

			int result = MCad.CadTBarGetItemCount(out count, tbName);

			if (result == 0)
				ApiErrorException("Cad.TBarGetItemCount");
		}

		/// <summary>Gets information for the nth item on the toolbar.</summary>
		/// <param name="cmdLine">Command line associated with the toolbar item</param>
		/// <param name="index">Index of toolbar item</param>
		/// <param name="controlType">Toolbar control type of toolbar item</param>
		/// <param name="menuItem">Control/Menu item Id of toolbar item</param>
		/// <param name="userData">User data associated with toolbar item</param>
		/// <param name="tbName">Toolbar name</param>
		/// <param name="tagName">Tag name</param>
		public static void TBarGetItemInfo(out string cmdLine, out int index, out TBar controlType, out int menuItem, out int userData, string tbName, string tagName)
		{
			// Only cmdLine comes back through a buffer. The other outputs are written directly by
			// the native call.
			StringBuilder cmdLineSB = new StringBuilder(MEDIUM_BUFSIZE);

			MCad.CadClearErrors();

			// index, controlType, menuItem and userData are set by the native side, and they count
			// only when the result is nonzero.
			int result = MCad.CadTBarGetItemInfoF(cmdLineSB, cmdLineSB.Capacity, out index, out controlType, out menuItem, out userData, tbName, tagName);

			if (result == 0)
				ApiErrorException("Cad.TBarGetItemInfo");

			cmdLine = cmdLineSB.ToString();
		}

		/// <summary>Gets number of items in list or combo-box with the given tag name, if it exists.</summary>
		/// <param name="count">Item count</param>
		/// <param name="tbName">Toolbar name</param>
		/// <param name="tagName">Tag name</param>
		public static void TBarGetListCount(out int count, string tbName, string tagName)
		{
			MCad.CadClearErrors();

			int result = MCad.CadTBarGetListCount(out count, tbName, tagName);

			if (result == 0)
				ApiErrorException("Cad.TBarGetListCount");
		}

		/// <summary>Gets the index of the currently selected entry in the list or combo box with the given tag name, if it exists.</summary>
		/// <param name="selct">Selection index</param>
		/// <param name="tbName">Toolbar name</param>
		/// <param name="tagName">Tag name</param>
		public static void TBarGetListCurSel(out int selct, string tbName, string tagName)
		{
			MCad.CadClearErrors();

			int result = MCad.CadTBarGetListCurSel(out selct, tbName, tagName);

			if (result == 0)
				ApiErrorException("Cad.TBarGetListCurSel");
		}


		/// <summary>Inserts a system supplied button into the toolbar before insertBefore.</summary>
		/// <param name="tbName">Toolbar name</param>
		/// <param name="insertBefore">Index before which to insert the button</param>
		/// <param name="tagName">Tag name</param>
		/// <param name="resourceId">String Id of the button into the toolbar</param>
		public static void TBarInsertButton(string tbName, int insertBefore, string tagName, int resourceId)
		{
			MCad.CadClearErrors();

			int result = MCad.CadTBarInsertButton(tbName, insertBefore, tagName, resourceId);

			if (result == 0)
				ApiErrorException("Cad.TBarInsertButton");
		}


		/// <summary>Inserts a button with bitmap from a specified file into the toolbar before insertBefore.</summary>
		/// <param name="tbName">Toolbar name</param>
		/// <param name="insertBefore">Index before which to insert the button</param>
		/// <param name="tagName">Tag name</param>
		/// <param name="cmdLine">Command line associated with the toolbar button</param>
		/// <param name="buttonType">Button type</param>
		/// <param name="toolTip">Tool tip message text</param>
		/// <param name="userData">User associated ID</param>
		/// <param name="bitmapFilename">Filename of .bmp file containing the button bitmap images</param>
		public static void TBarInsertButtonFromFile(string tbName, int insertBefore, string tagName, string cmdLine, TBarButton buttonType, string toolTip, int userData, string bitmapFilename)
		{
			MCad.CadClearErrors();

			int result = MCad.CadTBarInsertButtonFromFile(tbName, insertBefore, tagName, cmdLine, buttonType, toolTip, userData, bitmapFilename);

			if (result == 0)
				ApiErrorException("Cad.TBarInsertButtonFromFile");
		}


		/// <summary>Inserts a button with bitmap from a specified resource into the toolbar before insertBefore.</summary>
		/// <param name="tbName">Toolbar name</param>
		/// <param name="insertBefore">Index before which to insert the button</param>
		/// <param name="tagName">Tag name</param>
		/// <param name="cmdLine">Command line associated with the toolbar button</param>
		/// <param name="buttonType">Button type</param>
		/// <param name="toolTip">Tool tip message text</param>
		/// <param name="userData">User associated ID</param>
		/// <param name="exeFilename">Name of .dll/.exe file containing the resource ID</param>
		/// <param name="resourceId">Resource ID containing bitmap for button</param>
		/// <param name="buttonWidth">width of each button bitmap within the resource</param>
		/// <param name="bitmapIndex">Index into list of bitmap image pairs within the resource, or 0 if resource has only one bitmap image pair</param>
		public static void TBarInsertButtonFromResource(string tbName, int insertBefore, string tagName, string cmdLine, TBarButton buttonType, string toolTip, int userData, string exeFilename, int resourceId, int buttonWidth, int bitmapIndex)
		{
			MCad.CadClearErrors();

			int result = MCad.CadTBarInsertButtonFromResource(tbName, insertBefore, tagName, cmdLine, buttonType, toolTip, userData, exeFilename, resourceId, buttonWidth, bitmapIndex);

			if (result == 0)
				ApiErrorException("Cad.TBarInsertButtonFromResource");
		}

		/// <summary>Inserts a control into the toolbar before insertBefore.</summary>
		/// <param name="tbName">Toolbar name</param>
		/// <param name="insertBefore">Index before which to insert the control</param>
		/// <param name="tagName">Tag name</param>
		/// <param name="controlType">Control type</param>
		/// <param name="width">Width of control in pixels</param>
		/// <param name="height">Height of control in pixels</param>
		/// <param name="contents">Contents of control</param>
		/// <param name="unusedZero">should always be zero</param>
		/// <param name="eventId">Event ID used for notification sent when state of the control changes</param>
		/// <param name="toolTip">Tool tip message text</param>
		/// <param name="userData">User associated ID</param>
		public static void TBarInsertControl(string tbName, int insertBefore, string tagName, TBar controlType, int width, int height, string contents, int unusedZero, int eventId, string toolTip, int userData)
		{
			MCad.CadClearErrors();

			// unusedZero is forwarded unchanged. The parameter comment asks for zero, but nothing
			// here enforces it.
			int result = MCad.CadTBarInsertControl(tbName, insertBefore, tagName, controlType, width, height, contents, unusedZero, eventId, toolTip, userData);

			if (result == 0)
				ApiErrorException("Cad.TBarInsertControl");
		}

		/// <summary>Inserts a flyout inside the specified owner toolbar before insertBefore.</summary>
		/// <param name="tbName">Toolbar name</param>
		/// <param name="insertBefore">Index before which to insert the control</param>
		/// <param name="tagName">Tag name</param>
		/// <param name="flyoutName">Name of 'flyout' toolbar</param>
		public static void TBarInsertFlyout(string tbName, int insertBefore, string tagName, string flyoutName)
		{
			MCad.CadClearErrors();

			int result = MCad.CadTBarInsertFlyout(tbName, insertBefore, tagName, flyoutName);

			if (result == 0)
				ApiErrorException("Cad.TBarInsertFlyout");
		}

		/// <summary>Inserts a separator or blank into the toolbar before insertBefore.</summary>
		/// <param name="tbName">Toolbar name</param>
		/// <param name="insertBefore">Index before which to insert the status into the toolbar</param>
		/// <param name="tagName">Tag name</param>
		/// <param name="controlType">Control Type</param>
		/// <param name="width">Width of control in pixels</param>
		/// <param name="height">Height of control in pixels. Ignored for separators, but some height is always required</param>
		public static void TBarInsertStatus(string tbName, int insertBefore, string tagName, TBar controlType, int width, int height)
		{
			MCad.CadClearErrors();

			// The height is forwarded even for separators, because the native call takes it in
			// every case.
			int result = MCad.CadTBarInsertStatus(tbName, insertBefore, tagName, controlType, width, height);

			if (result == 0)
				ApiErrorException("Cad.TBarInsertStatus");
		}


		/// <summary>Gets whether the given toolbar is visible.</summary>
		/// <param name="tbName">Toolbar name</param>
		/// <param name="visibleFlag">Whether the given toolbar is visible</param>
		public static void TBarIsVisible(string tbName, out bool visibleFlag)
		{
			MCad.CadClearErrors();

			int result = MCad.CadTBarIsVisible(tbName, out visibleFlag);

			if (result == 0)
				ApiErrorException("Cad.TBarIsVisible");
		}

		/// <summary>Retrieves the tagnames of the next item in a toolbar scan.</summary>
		/// <param name="tagName">Tag name</param>
		public static bool TBarItemNext(out string tagName)
		{
			// This continues a scan started by TBarItemScan, so the toolbar being walked is the
			// one named in that call.
			StringBuilder tagNameSB = new StringBuilder(MEDIUM_BUFSIZE);

			MCad.CadClearErrors();

			// Zero without a recorded error means the toolbar has no more items.
			int result = MCad.CadTBarItemNextF(tagNameSB, tagNameSB.Capacity);

			if (result == 0)
				ApiErrorExceptionIfAny("Cad.TBarItemNext");

			tagName = tagNameSB.ToString();

			// False ends the loop. tagName is then whatever the buffer held, so it should not be
			// used.
			return (result != 0);
		}

		/// <summary>Starts a scan of all items on a given toolbar, and retrieves the tagnames associated with each item.</summary>
		/// <param name="tagName">Tag name</param>
		/// <param name="tbName">Toolbar name</param>
		public static bool TBarItemScan(out string tagName, string tbName)
		{
			// The buffer is bounded by MEDIUM_BUFSIZE, as in the other toolbar string reads.
			StringBuilder tagNameSB = new StringBuilder(MEDIUM_BUFSIZE);

			MCad.CadClearErrors();

			// Zero here can mean the toolbar has no items, and it raises only when an error was
			// recorded.
			int result = MCad.CadTBarItemScanF(tagNameSB, tagNameSB.Capacity, tbName);

			if (result == 0)
				ApiErrorExceptionIfAny("Cad.TBarItemScan");

			tagName = tagNameSB.ToString();

			return (result != 0);
		}

		/// <summary>Retrieves the names of all toolbars.</summary>
		/// <param name="tbName">Toolbar name</param>
		public static bool TBarNext(out string tbName)
		{
			// This continues a scan started by TBarScan.
			StringBuilder tbNameSB = new StringBuilder(MEDIUM_BUFSIZE);

			MCad.CadClearErrors();

			// Zero without a recorded error marks the end of the toolbar list.
			int result = MCad.CadTBarNextF(tbNameSB, tbNameSB.Capacity);

			if (result == 0)
				ApiErrorExceptionIfAny("Cad.TBarNext");

			tbName = tbNameSB.ToString();

			return (result != 0);
		}

		/// <summary>Removes item with the given tag name, if it exists.</summary>
		/// <param name="tbName">Toolbar name</param>
		/// <param name="tagName">Tag name</param>
		public static void TBarRemoveItem(string tbName, string tagName)
		{
			MCad.CadClearErrors();

			int result = MCad.CadTBarRemoveItem(tbName, tagName);

			if (result == 0)
				ApiErrorException("Cad.TBarRemoveItem");
		}

		/// <summary>Starts scan of all toolbars saving toolbar name.</summary>
		/// <param name="tbName">Toolbar name</param>
		public static bool TBarScan(out string tbName)
		{
			StringBuilder tbNameSB = new StringBuilder(MEDIUM_BUFSIZE);

			MCad.CadClearErrors();

			// Zero here can simply mean there are no toolbars, so it is raised only if an error
			// was recorded.
			int result = MCad.CadTBarScanF(tbNameSB, tbNameSB.Capacity);

			if (result == 0)
				ApiErrorExceptionIfAny("Cad.TBarScan");

			tbName = tbNameSB.ToString();

			// True means tbName holds a toolbar name. Continue with TBarNext.
			return (result != 0);
		}


		/// <summary>Sets the 'pressed-in' state of the toolbar item with the given tag name, if it exists.</summary>
		/// <param name="tbName">Toolbar name</param>
		/// <param name="tagName">Tag name</param>
		/// <param name="check">Pressed-in state true/false</param>
		public static void TBarSetCheckButton(string tbName, string tagName, bool check)
		{
			MCad.CadClearErrors();

			int result = MCad.CadTBarSetCheckButton(tbName, tagName, check);

			if (result == 0)
				ApiErrorException("Cad.TBarSetCheckButton");
		}

		/// <summary>Sets the text of the toolbar item with the given tag name, if it exists.</summary>
		/// <param name="tbName">Toolbar name</param>
		/// <param name="tagName">Tag name</param>
		/// <param name="contents">Contents</param>
		public static void TBarSetItemText(string tbName, string tagName, string contents)
		{
			MCad.CadClearErrors();

			int result = MCad.CadTBarSetItemText(tbName, tagName, contents);

			if (result == 0)
				ApiErrorException("Cad.TBarSetItemText");
		}

		/// <summary>Sets the index of the currently selected entry in the list or combo box with the given tag name, if it exists.</summary>
		/// <param name="tbName">Toolbar name</param>
		/// <param name="tagName">Tag name</param>
		/// <param name="selct">Selection index</param>
		public static void TBarSetListCurSel(string tbName, string tagName, int selct)
		{
			MCad.CadClearErrors();

			int result = MCad.CadTBarSetListCurSel(tbName, tagName, selct);

			if (result == 0)
				ApiErrorException("Cad.TBarSetListCurSel");
		}

		/// <summary>Sets the visibility of a toolbar.</summary>
		/// <param name="tbName">Toolbar name</param>
		/// <param name="visibleFlag">Visibility true/false</param>
		public static void TBarVisible(string tbName, bool visibleFlag)
		{
			MCad.CadClearErrors();

			int result = MCad.CadTBarVisible(tbName, visibleFlag);

			if (result == 0)
				ApiErrorException("Cad.TBarVisible");
		}

		/// <summary>Traces the boundary enclosing a target coordinate by calling MicroGDS's 'area' command.</summary>
		/// <param name="pos">Position of the area</param>
		/// <param name="offsets">A list of shape offsets</param>
		/// <param name="timeout">An integer specifying a timeout in seconds</param>
		/// <param name="inc">Split clump at highlighted boundaries</param>
		/// <param name="options">One or more of /MATCH, /NO_MATCH</param>
		public static void TraceArea(Vector pos, string offsets, int timeout, string inc, string options)
		{
			MCad.CadClearErrors();

			int result = MCad.CadTraceArea(ref pos, offsets, timeout, inc, options);

			if (result == 0)
				ApiErrorException("Cad.TraceArea");
		}

		/// <summary>Transforms the current object by moving it from one position and angle to another.</summary>
		/// <param name="copy">Copy flag</param>
		/// <param name="from">Axes to move from</param>
		/// <param name="moveTo">Axes to move to</param>
		public static void TransformCurObject(bool copy, ref Axes from, ref Axes moveTo)
		{
			MCad.CadClearErrors();

			// from and moveTo are passed by reference straight through to the native side, so the
			// caller's Axes values are what it reads and may change.
			int result = MCad.CadTransformCurObject(copy, ref from, ref moveTo);

			if (result == 0)
				ApiErrorException("Cad.TransformCurObject");
		}

		/// <summary>Transforms the current primitive by moving it from one position and angle to another.</summary>
		/// <param name="copy">Copy flag</param>
		/// <param name="from">Axes to move from</param>
		/// <param name="moveTo">Axes to move to</param>
		public static void TransformCurPrimitive(bool copy, ref Axes from, ref Axes moveTo)
		{
			MCad.CadClearErrors();

			// The Axes are passed through by reference, as in TransformCurObject.
			int result = MCad.CadTransformCurPrimitive(copy, ref from, ref moveTo);

			if (result == 0)
				ApiErrorException("Cad.TransformCurPrimitive");
		}

		/// <summary>Transforms the current selection by moving it from one position and angle to another.</summary>
		/// <param name="copy">Copy flag</param>
		/// <param name="from">Axes to move from</param>
		/// <param name="moveTo">Axes to move to</param>
		public static void TransformSelection(bool copy, ref Axes from, ref Axes moveTo)
		{
			MCad.CadClearErrors();

			// The Axes are passed through by reference, as in TransformCurObject.
			int result = MCad.CadTransformSelection(copy, ref from, ref moveTo);

			if (result == 0)
				ApiErrorException("Cad.TransformSelection");
		}

		/// <summary>Removes all edges not on the convex hull of the current selection.</summary>
		public static void Triangulate()
		{
			MCad.CadClearErrors();

			int result = MCad.CadTriangulate();

			if (result == 0)
				ApiErrorException("Cad.Triangulate");
		}

		/// <summary>Unjoins the selected clump into unconnected objects.</summary>
		public static void UnclumpSelection()
		{
			MCad.CadClearErrors();

			int result = MCad.CadUnclumpSelection();

			if (result == 0)
				ApiErrorException("Cad.UnclumpSelection");
		}
	}
}

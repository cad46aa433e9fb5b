/*
 * Holds the animation program's shared state as static fields, so any code in the Animate
 * namespace can read or change it without creating an instance. Nothing here guards access, so
 * each value is whatever the last writer left.
 */
using Microsoft.VisualBasic.CompilerServices;

namespace Animate
{
    /// <summary>
    /// The StandardModule attribute makes Visual Basic callers treat the class as a module, so its
    /// members can be used without the class name.
    /// </summary>
    [StandardModule]
    internal sealed class Globals
    {
        /// <summary>
        /// Fields without an initializer start at their type's default: zero, false, or null for
        /// strings such as camLayName and startDir.
        /// </summary>
        internal static int iCounter;
        internal static bool bTweening;
        internal static bool exportView;
        internal static Dravarel.MGDS.RenderQuality renderQual;
        internal static double viewAngle;
        internal static bool forcedZedEye;
        internal static double forcedZedEyeValue;
        internal static bool forcedZedLook;
        internal static double forcedZedLookValue;
        internal static int camLayLink;
        internal static string camLayName;
        internal static int camPhaseNum;
        internal static string startDir;
        internal static bool playingFrames;
        internal static bool capturingFrames;
        internal static bool dontAsk = false;
        internal static int renderWidth = 0;
        internal static int renderHeight = 0;
        /// <summary>
        /// The extension keeps its leading dot and is upper case.
        /// </summary>
        internal static string renderFileType = ".BMP";
        internal static int renderDepth = 24;
        internal static string framesDir = "";
        internal static int frameCount = 0;
        /// <summary>
        /// These arrays start with one element, not empty, so writing past index 0 needs a resize
        /// first.
        /// </summary>
        internal static string[] renderFileName = new string[1];
        internal static int numVert = 0;
        internal static Dravarel.MGDS.Cad.Vector[] recordLine = new Dravarel.MGDS.Cad.Vector[1];
        internal static Dravarel.MGDS.Cad.Vector[] eyePos = new Dravarel.MGDS.Cad.Vector[1];
        internal static Dravarel.MGDS.Cad.Vector[] lookPos = new Dravarel.MGDS.Cad.Vector[1];
        internal static string extgViews = "";
        internal static string extgFrames = "";
        internal static Dravarel.MGDS.Cad.ObjPair[] CameraPair = new Dravarel.MGDS.Cad.ObjPair[1];
        internal static bool saveViewsToFile = false;
        internal static bool saveFramesToFile = false;
        internal static string saveViews = "";
        internal static string saveFrames = "";
        internal static string aviFilename = "";
        internal static int frameDelay = 25;
    }
}

Imports Dravarel.MGDS

''' <summary>
''' The values that Form1, mExportPrefs and mImportPrefs share: the files, the selected and the
''' running product and version, and each preference as the host's getter gives it and its
''' setter takes it back.
''' </summary>
Module mGlobals
	' Files, all beside the program
	Public appPath, logFile, RegFile, PrefsFile, TempReg As String
	' Product and version chosen in the list, and those of the running session
	Public sProduct, sVersion, sActiveProduct, sActiveVersion As String
	Public majVer, minVer As Integer
	' Version of the product a SetupWS.inf was written from
	Public verNumber As Double
	Public ignoreDiff, modifyFile, reStart, doEvents As Boolean

	' General
	Public PrefBackup As Backup
	Public PrefCheckOnOpen, PrefDynamicPointerPos, PrefFloatingPromptBar As Boolean
	Public PrefGreeking As Integer
	Public PrefMeasureDialogues, PrefOpenAsIcon, PrefShowTextFormulas, PrefShowZeroInches, PrefStarAttrib As Boolean
	Public PrefRightButton As RightButton
	Public PrefShowSnapErrors, PrefSnapHiddenLine, PrefSnapsAsWords As Boolean
	Public PrefSetAngleUnits As String
	Public PrefSetAngleDec As Integer
	Public numPrefGuides As Integer
	Public PrefGuides(0) As Cad.Vector
	Public gPattern As GuideStyle
	Public PrefSnapCycle As SnapCycle

	' Window status, one 0/1 flag at a time
	Public WindowStatus As Integer

	' File locations
	Public PrefCVFFiles, PrefTextDir, PrefMenuCfg, PrefTemplates, PrefBlankManFile As String
	Public PrefDXFLineTypeFile, PrefDXFTextStyleFile, PrefStyleMapName, PrefEntityMapName As String
	Public PrefAnglesFile, PrefPaperSizesFile, PrefScalesFile, PrefDTDLocation As String

	' Name assistants
	Public PrefDefLayName, PrefDefObjName, PrefLayAssistCfg, PrefObjAssistCfg As String
	Public PrefLayAssistApplic, PrefObjAssistApplic, PrefLayNamesUnique As NameAssist

	' Raster
	Public PrefBmpDibEditor, PrefEpixEditor, PrefJpegEditor, PrefTiffEditor As String
	Public PrefRasterCache As Integer
	Public PrefRasterOpt1, PrefRasterOpt2 As Boolean

	' File conversion
	Public PrefBifFormat As BifFormat
	Public PrefBifRetainItems, PrefDwfCompress, PrefDxfBinary As Boolean
	Public PrefDxfExplode As String
	Public PrefDxfPlaces, PrefPloPens As Integer
	Public PrefDxfVersion As DXFVersion
	Public PrefPloHatchSpacing, PrefPloWidth, PrefPloHeight As Double
	Public PrefCreateAssemblies, PrefDimIntelText, PrefDXFHandles As String

	' Colours 1 to 256
	Public Red(256), Green(256), Blue(256), Alpha(256) As Integer

	' Dimensions
	Public PrefDimAngleCstyle, PrefDimAngleLstyle, PrefDimChainCstyle, PrefDimChainLstyle As String
	Public PrefDimDatumCstyle, PrefDimDatumLstyle, PrefDimDistCstyle, PrefDimDistLstyle As String
	Public PrefDimRadiusCstyle, PrefDimRadiusLstyle, PrefDimRunCstyle, PrefDimRunLstyle As String
	Public PrefDimArcLenCstyle, PrefDimArcLenLstyle As String
	Public PrefDimFixedLeaders, PrefDimObjScale, PrefDimThousands As Boolean
	Public PrefDimUndershoot, PrefDimOvershoot As Double

	' Multi user: templates from index 1
	Public PrefTemplateName(), PrefTemplateFile() As String
	Public PrefProjectDefault As String

	' Nudge
	Public PrefNudgeBy1, PrefNudgeBy2, PrefNudgeSwing1, PrefNudgeSwing2 As Double
	Public PrefNudgePercent1, PrefNudgePercent2, PrefNudgeZoom1, PrefNudgeZoom2 As Double
	Public PrefNudgeMode As NudgeParam

	' Renderer
	Public PrefDefLight, PrefImagesDir As String
	Public PrefRenderConversion As RenderConversion
	Public PrefRenderImageSize As RenderSize
	Public PrefRenderImageAspect As Boolean
	Public PrefRenderImageWidth, PrefRenderImageHeight As Integer
	Public PrefRenderQuality As RenderQuality
	Public PrefRenderOrient As RenderOrient

	' View controls: the orientation, and a button's four flags at 1 to 4
	Public PrefViewCOrient As ViewControlOrient
	Public ViewButton(4) As Integer
	Public Const MenuControl_StandardView As PrefViewControl = PrefViewControl.Toggle2D3D
	Public Const ButtonVis_None As ButtonVis = ButtonVis.None
	Public Const ButtonVis_Wnd2D As ButtonVis = ButtonVis.Wnd2D
	Public Const ButtonVis_Wnd3D As ButtonVis = ButtonVis.Wnd3D
	Public Const ButtonVis_Nav2D As ButtonVis = ButtonVis.Nav2D
	Public Const ButtonVis_Nav3D As ButtonVis = ButtonVis.Nav3D
End Module

' Exports the CAD application's current preferences to a comma-separated text file, one bracketed
' section per preference group, and records each step in a log file. ExportPrefs truncates
' PrefsFile and writes a header naming sActiveProduct, then calls the Save routines in a fixed
' order. Each routine appends one section, so the order of sections in the file is the order of
' the calls. Each Save routine starts a Conversation, reads values through Cad into shared Pref
' variables, and appends "Key,Value" lines. It then echoes a message and logs either success or
' the ApiException that stopped it. sActiveVersion and sActiveProduct decide which sections and
' which keys are written, and PrefsFile, logFile and the Pref variables are shared by every
' routine, so the header step has to run before any Save routine.
Option Explicit On

Imports System.IO
Imports Dravarel.MGDS

Module mExportPrefs
    ''' <summary>
    ''' Each "Exported" log line opens logFile, appends, and closes it straight away, so the log
    ''' keeps every step that finished even if a later step throws and ends the export.
    ''' </summary>
    Public Sub ExportPrefs()

        Dim logs As StreamWriter

        ' Write out section header
        Dim prefs As StreamWriter = File.CreateText(PrefsFile)
        ' CreateText replaces any existing PrefsFile, so an export never mixes with an earlier
        ' one; every later section is added with AppendText and relies on this header already
        ' being there.
        prefs.WriteLine("[" & sActiveProduct & "]")
        prefs.Flush()
        prefs.Close()

        ' Each Save step catches ApiException itself and logs it, so a failed section is left out
        ' (or cut short where it failed) while the export carries on. The "Exported" line below is
        ' written either way, so it does not prove the section reached the file. Other exceptions
        ' propagate and end the export.
        SaveGeneral()
        logs = File.AppendText(logFile)
        logs.WriteLine("Exported General")
        logs.Flush()
        logs.Close()

        SaveWindowStatus()
        logs = File.AppendText(logFile)
        logs.WriteLine("Exported WindowStatus")
        logs.Flush()
        logs.Close()

        SaveFileLocations()
        logs = File.AppendText(logFile)
        logs.WriteLine("Exported FileLocations")
        logs.Flush()
        logs.Close()

        SaveNameAssist()
        logs = File.AppendText(logFile)
        logs.WriteLine("Exported NameAssist")
        logs.Flush()
        logs.Close()

        SaveRaster()
        logs = File.AppendText(logFile)
        logs.WriteLine("Exported Raster")
        logs.Flush()
        logs.Close()

        SaveFileConversion()
        logs = File.AppendText(logFile)
        logs.WriteLine("Exported FileConversion")
        logs.Flush()
        logs.Close()

        SaveViewControls()
        logs = File.AppendText(logFile)
        logs.WriteLine("Exported ViewControls")
        logs.Flush()
        logs.Close()

        SaveNudgeValues()
        logs = File.AppendText(logFile)
        logs.WriteLine("Exported NudgeValues")
        logs.Flush()
        logs.Close()

        ' Version dependent preferences
        If CInt(sActiveVersion) > 8 Then
            SaveColours8()
            logs = File.AppendText(logFile)
            logs.WriteLine("Exported Version 8 Colours")
            logs.Flush()
            logs.Close()
        Else
            SaveColours()
            logs = File.AppendText(logFile)
            logs.WriteLine("Exported Colours")
            logs.Flush()
            logs.Close()
        End If

        SaveDimensions()
        logs = File.AppendText(logFile)
        logs.WriteLine("Exported Dimensions")
        logs.Flush()
        logs.Close()

        ' Pro or Plus preferences
        If InStr(1, sActiveProduct, "MicroGDS Pro") = 1 _
        Or InStr(1, sActiveProduct, "MicroGDS Plus") = 1 Then           'Pro/Plus (V10 - Pro) / V9 - Plus
            SaveMultiUser()
            logs = File.AppendText(logFile)
            logs.WriteLine("Exported MultiUser")
            logs.Flush()
            logs.Close()
        End If

        ' The Renderer section is written for names starting with the Pro prefix or the Compact3D
        ' prefix, so a Pro product gets both the Multi User and the Renderer sections.
        If InStr(1, sActiveProduct, "MicroGDS Pro") = 1 Or _
        InStr(1, sActiveProduct, "MicroGDS Compact3D") = 1 Then
            ' Renderer Preferences
            SaveRenderer()
            logs = File.AppendText(logFile)
            logs.WriteLine("Exported Renderer")
            logs.Flush()
            logs.Close()
        End If

        ' The closing log line naming the product is reached even when sections failed, because
        ' those failures were caught inside the Save routines.
        logs = File.AppendText(logFile)
        logs.WriteLine("Preferences exported from " & sActiveProduct)
        logs.Flush()
        logs.Close()
    End Sub

    ''' <summary>
    ''' All General reads happen before PrefsFile is opened, so an ApiException during any read
    ''' leaves no General section at all, only the error line in the log.
    ''' </summary>
    Public Sub SaveGeneral()

        Dim gColIndex As Integer
        Dim ac As New Dravarel.MGDS.Conversation
        Dim gAlpha, gBlue, gGreen, gRed, gWidth As Integer

        ' logs is opened before the Try so that both the success path and the ApiException handler
        ' can write to it and close it; the other Save routines follow the same pattern.
        Dim logs As StreamWriter = File.AppendText(logFile)
        Try
            ' Start is inside the Try and Stop is in Finally, so Stop runs whether the reads
            ' succeed, fail with an ApiException, or fail with any other exception that then
            ' propagates to ExportPrefs.
            ac.Start()
            PrefBackup = Cad.GetPrefBackup()
            PrefCheckOnOpen = Cad.GetPrefCheckOnOpen()
            PrefDynamicPointerPos = Cad.GetPrefDynamicPointerPos()
            PrefFloatingPromptBar = Cad.GetPrefFloatingPromptBar()
            PrefGreeking = Cad.GetPrefGreeking()
            PrefMeasureDialogues = Cad.GetPrefMeasureDialogues()
            PrefOpenAsIcon = Cad.GetPrefOpenAs()
            PrefShowTextFormulas = Cad.GetPrefShowTextFormulas
            PrefShowZeroInches = Cad.GetPrefShowZeroInches
            PrefStarAttrib = Cad.GetPrefStarAttrib
            PrefRightButton = Cad.GetPrefRightBtn
            PrefShowSnapErrors = Cad.GetPrefShowSnapErrors
            PrefSnapHiddenLine = Cad.GetPrefSnapHiddenLine
            PrefSnapsAsWords = Cad.GetPrefSnapsAsWords
            ' The return value is what gets written as Angle Decimal Places, while
            ' PrefSetAngleUnits, passed as the argument, is what gets written as Angle Units, so
            ' this one call feeds both lines.
            PrefSetAngleDec = Cad.GetSetAngle(PrefSetAngleUnits)

            If CInt(sActiveVersion) > 8 Then
                ' Guides are fetched in two calls. The first, given 1, returns the number used to
                ' size the array, and the second fills it. ReDim sets the upper bound, so 3 guides
                ' give slots 0 to 3, of which 0 to 2 are written below.
                numPrefGuides = Cad.GetPrefGuides(1, PrefGuides)
                If numPrefGuides > 0 Then
                    ReDim PrefGuides(numPrefGuides)
                    numPrefGuides = Cad.GetPrefGuides(numPrefGuides, PrefGuides)
                End If
                ' The guide style comes back through seven arguments and is written only under the
                ' same version test below, so exports for version 8 and below never contain guide
                ' style lines.
                Cad.GetPrefGuideStyle(gPattern, gWidth, gColIndex, gRed, gGreen, gBlue, gAlpha)
                PrefSnapCycle = Cad.GetPrefSnapCycle
            End If

            Dim prefs As StreamWriter = File.AppendText(PrefsFile)
            ' Every section starts with an empty line and then a bracketed name, and each entry is
            ' "Key,Value" with the value converted by string concatenation, so Boolean preferences
            ' appear as True or False.
            prefs.WriteLine("")
            prefs.WriteLine("[General]")
            prefs.WriteLine("Backup Interval," & PrefBackup)
            prefs.WriteLine("Check On Open," & PrefCheckOnOpen)
            prefs.WriteLine("Dynamic Pointer Pos," & PrefDynamicPointerPos)
            prefs.WriteLine("Floating Prompt Bar," & PrefFloatingPromptBar)
            prefs.WriteLine("Greek Text," & PrefGreeking)
            prefs.WriteLine("Measure Dialogues," & PrefMeasureDialogues)
            prefs.WriteLine("Open As Icon," & PrefOpenAsIcon)
            prefs.WriteLine("Show Text Formulas," & PrefShowTextFormulas)
            prefs.WriteLine("Show Zero Inches," & PrefShowZeroInches)
            prefs.WriteLine("Show * Attributes," & PrefStarAttrib)
            prefs.WriteLine("Right Hand Mouse Button," & PrefRightButton)
            prefs.WriteLine("Show Snap Errors," & PrefShowSnapErrors)
            prefs.WriteLine("Respect Hidden Line," & PrefSnapHiddenLine)
            prefs.WriteLine("Show Snaps As Words," & PrefSnapsAsWords)
            prefs.WriteLine("Angle Units," & PrefSetAngleUnits)
            prefs.WriteLine("Angle Decimal Places," & PrefSetAngleDec)

            If CInt(sActiveVersion) > 8 Then
                Dim index As Integer
                If numPrefGuides > 0 Then
                    ' The loop bound is the number returned by the second call; with zero guides
                    ' no Guides lines are written, and the style lines and Snap Cycle still
                    ' follow.
                    For index = 0 To numPrefGuides - 1
                        prefs.WriteLine("Guides," & PrefGuides(index).ToString)
                    Next index
                End If
                prefs.WriteLine("Guide Style Pattern," & gPattern)
                prefs.WriteLine("Guide Style Width," & gWidth.ToString)
                prefs.WriteLine("Guide Style Colour Index," & gColIndex.ToString)
                prefs.WriteLine("Guide Style Red," & gRed.ToString)
                prefs.WriteLine("Guide Style Green," & gGreen.ToString)
                prefs.WriteLine("Guide Style Blue," & gBlue.ToString)
                prefs.WriteLine("Guide Style Alpha," & gAlpha.ToString)
                prefs.WriteLine("Snap Cycle," & PrefSnapCycle)
            End If

            prefs.Flush()
            prefs.Close()
            ' Echo and the success log line come only after the file is closed, so they are
            ' reached only when every read and write in the Try succeeded.
            Cad.Echo("General Preferences saved")
            logs.WriteLine("General Preferences saved")
            logs.Flush()
            logs.Close()
        Catch ex As Dravarel.MGDS.ApiException
            ' The log entry has the form "ApiFunction - Message", which identifies the Cad call
            ' that failed; Cad.Echo is not called on this path.
            logs.WriteLine(ex.ApiFunction & " - " & ex.Message)
            logs.Flush()
            logs.Close()
        Finally
            ac.Stop()
        End Try
    End Sub
    ''' <summary>
    ''' File Locations keeps the same read-then-write order as SaveGeneral; most paths here come
    ''' back through the argument rather than as a return value.
    ''' </summary>
    Public Sub SaveFileLocations()
        Dim ac As New Dravarel.MGDS.Conversation
        Dim prefs As StreamWriter
        Dim logs As StreamWriter = File.AppendText(logFile)
        Try
            ac.Start()

            Cad.GetPrefCVFFiles(PrefCVFFiles)
            Cad.GetPrefTextDir(PrefTextDir)
            Cad.GetPrefMenuCfg(PrefMenuCfg)
            Cad.GetPrefTemplates(PrefTemplates)
            Cad.GetPrefBlankManFile(PrefBlankManFile)
            Cad.GetPrefDXFLineTypeFile(PrefDXFLineTypeFile)
            Cad.GetPrefDXFTextStyleFile(PrefDXFTextStyleFile)
            Cad.GetStyleMapName(PrefStyleMapName)
            Cad.GetEntityMapName(PrefEntityMapName)

            ' Take care of the new preferences added for V9
            If CInt(sActiveVersion) > 8 Then
                Cad.GetPref("ANGLESFILE", PrefAnglesFile)
                Cad.GetPref("PAPERSIZES", PrefPaperSizesFile)
                Cad.GetPref("SCALESFILE", PrefScalesFile)
                Cad.GetPref("DTD", PrefDTDLocation)
            End If

            prefs = File.AppendText(PrefsFile)
            prefs.WriteLine("")
            prefs.WriteLine("[File Locations]")
            prefs.WriteLine("CVF Files," & PrefCVFFiles)
            prefs.WriteLine("Text Directory," & PrefTextDir)
            prefs.WriteLine("Automenu Config File," & PrefMenuCfg)
            prefs.WriteLine("Templates," & PrefTemplates)
            prefs.WriteLine("Blank Man File," & PrefBlankManFile)
            prefs.WriteLine("Dxf Line Type File," & PrefDXFLineTypeFile)
            prefs.WriteLine("Dxf Text Style File," & PrefDXFTextStyleFile)
            prefs.WriteLine("Style Mapping File," & PrefStyleMapName)
            prefs.WriteLine("Entity Mapping Name," & PrefEntityMapName)

            If CInt(sActiveVersion) > 8 Then
                prefs.WriteLine("Angles file," & PrefAnglesFile)
                prefs.WriteLine("Paper sizes file," & PrefPaperSizesFile)
                prefs.WriteLine("Scales file," & PrefScalesFile)
                prefs.WriteLine("DTD location," & PrefDTDLocation)
            End If

            prefs.Flush()
            prefs.Close()

            Cad.Echo("File Location Preferences saved")
            logs.WriteLine("File Location Preferences saved")
            logs.Flush()
            logs.Close()
        Catch ex As Dravarel.MGDS.ApiException
            logs.WriteLine(ex.ApiFunction & " - " & ex.Message)
            logs.Flush()
            logs.Close()
        Finally
            ac.Stop()
        End Try

    End Sub
    ''' <summary>
    ''' The default names and config paths come back through arguments, while the applicability
    ''' values are returned; nothing is appended unless all seven reads succeed.
    ''' </summary>
    Public Sub SaveNameAssist()

        Dim ac As New Dravarel.MGDS.Conversation
        Dim prefs As StreamWriter
        Dim logs As StreamWriter = File.AppendText(logFile)

        Try
            ac.Start()
            Cad.GetPrefDefLayName(PrefDefLayName)
            Cad.GetPrefDefObjName(PrefDefObjName)
            PrefLayAssistApplic = Cad.GetPrefLayAssistApplic()
            Cad.GetPrefLayAssistCfg(PrefLayAssistCfg)
            PrefObjAssistApplic = Cad.GetPrefObjAssistApplic()
            Cad.GetPrefObjAssistCfg(PrefObjAssistCfg)
            PrefLayNamesUnique = Cad.GetPrefLayNamesUnique()

            prefs = File.AppendText(PrefsFile)
            prefs.WriteLine()
            prefs.WriteLine("[Name Assistants]")
            prefs.WriteLine("Default Layer Name," & PrefDefLayName)
            prefs.WriteLine("Default Object Name," & PrefDefObjName)
            prefs.WriteLine("Layer Assistant Applicability," & PrefLayAssistApplic)
            prefs.WriteLine("Layer Assistant Config File," & PrefLayAssistCfg)
            prefs.WriteLine("Object Assistant Applicability," & PrefObjAssistApplic)
            prefs.WriteLine("Object Assistant Config File," & PrefObjAssistCfg)
            prefs.WriteLine("Unique Layer Names Applicability," & PrefLayNamesUnique)

            prefs.Flush()
            prefs.Close()
            Cad.Echo("Name Assistant Preferences saved")
            logs.WriteLine("Name Assistant Preferences saved")
            logs.Flush()
            logs.Close()
        Catch ex As Dravarel.MGDS.ApiException
            logs.WriteLine(ex.ApiFunction & " - " & ex.Message)
            logs.Flush()
            logs.Close()
        Finally
            ac.Stop()
        End Try

    End Sub
    ''' <summary>
    ''' Editor paths come back through arguments, and the cache and option values are returned; all
    ''' seven values are read before the Raster section is appended.
    ''' </summary>
    Public Sub SaveRaster()
        Dim ac As New Dravarel.MGDS.Conversation
        Dim prefs As StreamWriter
        Dim logs As StreamWriter = File.AppendText(logFile)

        Try
            ac.Start()
            Cad.GetPrefBmpDibEditor(PrefBmpDibEditor)
            Cad.GetPrefEpixEditor(PrefEpixEditor)
            Cad.GetPrefJpegEditor(PrefJpegEditor)
            PrefRasterCache = Cad.GetPrefRasterCache()
            PrefRasterOpt1 = Cad.GetPrefRasterOpt1()
            PrefRasterOpt2 = Cad.GetPrefRasterOpt2()
            Cad.GetPrefTiffEditor(PrefTiffEditor)

            prefs = File.AppendText(PrefsFile)
            prefs.WriteLine()
            prefs.WriteLine("[Raster]")
            prefs.WriteLine("Bmp Dib Editor," & PrefBmpDibEditor)
            prefs.WriteLine("Epix Editor," & PrefEpixEditor)
            prefs.WriteLine("Jpeg Editor," & PrefJpegEditor)
            prefs.WriteLine("Raster Cache," & PrefRasterCache)
            prefs.WriteLine("Raster Option 1," & PrefRasterOpt1)
            prefs.WriteLine("Raster Option 2," & PrefRasterOpt2)
            prefs.WriteLine("Tiff Editor," & PrefTiffEditor)

            prefs.Flush()
            prefs.Close()
            Cad.Echo("Raster Preferences saved")
            logs.WriteLine("Raster Preferences saved")
            logs.Flush()
            logs.Close()
        Catch ex As Dravarel.MGDS.ApiException
            logs.WriteLine(ex.ApiFunction & " - " & ex.Message)
            logs.Flush()
            logs.Close()
        Finally
            ac.Stop()
        End Try
    End Sub
    Public Sub SaveFileConversion()

        Dim ac As New Dravarel.MGDS.Conversation
        Dim prefs As StreamWriter
        Dim logs As StreamWriter = File.AppendText(logFile)
        Try
            ac.Start()
            PrefBifFormat = Cad.GetPrefBIFFormat()
            PrefBifRetainItems = Cad.GetPrefBIFRetainItems()
            ' Dwf Compress is assigned rather than read from Cad, so every export writes it as
            ' True.
            PrefDwfCompress = True
            PrefDxfBinary = Cad.GetPrefDXFBinary()
            Cad.GetPrefDXFExplode(PrefDxfExplode)
            PrefDxfPlaces = Cad.GetPrefDXFPlaces()
            PrefDxfVersion = Cad.GetPrefDXFVersion()
            Cad.GetPrefPLOHatchSpacing(PrefPloHatchSpacing)
            PrefPloPens = Cad.GetPrefPLOPens()
            ' One call yields both PLO paper dimensions, which are written as separate width and
            ' height entries.
            Cad.GetPrefPLOSize(PrefPloWidth, PrefPloHeight)
            ' These three named preferences are read only for version 9 or higher, and are written
            ' under a matching test so they appear together or not at all.
            If CInt(sActiveVersion) > 8 Then
                Cad.GetPref("CreateAssemblies", PrefCreateAssemblies)
                Cad.GetPref("DimIntelligentText", PrefDimIntelText)
                Cad.GetPref("DXFHandles", PrefDXFHandles)
            End If

            prefs = File.AppendText(PrefsFile)
            prefs.WriteLine()
            prefs.WriteLine("[File Conversion]")
            prefs.WriteLine("Bif Format," & PrefBifFormat)
            prefs.WriteLine("Bif Retain Items," & PrefBifRetainItems)
            prefs.WriteLine("Dwf Compress," & PrefDwfCompress)
            prefs.WriteLine("Dxf Binary," & PrefDxfBinary)
            prefs.WriteLine("Dxf Explode," & PrefDxfExplode)
            prefs.WriteLine("DXF Decimal Places," & PrefDxfPlaces)
            prefs.WriteLine("DXF Version," & PrefDxfVersion)
            prefs.WriteLine("Plo Output Hatch Spacing," & PrefPloHatchSpacing)
            prefs.WriteLine("Plo Output Number of Pens," & PrefPloPens)
            prefs.WriteLine("Plo Output Paper Width," & PrefPloWidth)
            prefs.WriteLine("Plo Output Paper Height," & PrefPloHeight)
            If CInt(sActiveVersion) > 8 Then
                prefs.WriteLine("Create Assemblies," & PrefCreateAssemblies)
                prefs.WriteLine("DIM Intelligent Text," & PrefDimIntelText)
                prefs.WriteLine("DXF Handles," & PrefDXFHandles)
            End If


            prefs.Flush()
            prefs.Close()
            Cad.Echo("File Conversion Preferences saved")
            logs.WriteLine("File Conversion Preferences saved")
            logs.Flush()
            logs.Close()
        Catch ex As Dravarel.MGDS.ApiException
            logs.WriteLine(ex.ApiFunction & " - " & ex.Message)
            logs.Flush()
            logs.Close()
        Finally
            ac.Stop()
        End Try

    End Sub
    ''' <summary>
    ''' Runs for version 8 and below. All 256 palette entries are read into the shared Red, Green
    ''' and Blue arrays before the file is opened, so a failed read writes no Colours section; those
    ''' arrays must accept index 256.
    ''' </summary>
    Public Sub SaveColours()

        Dim backgroundCol As Integer

        Dim ac As New Dravarel.MGDS.Conversation

        Dim index As Integer
        Dim selectCol As Integer
        Dim logs As StreamWriter = File.AppendText(logFile)

        Try
            ac.Start()
            backgroundCol = Cad.GetPrefBackgroundCol()
            selectCol = Cad.GetPrefSelectCol()
            ' Palette indices run from 1 to 256, so index 0 of the colour arrays is never used.
            For index = 1 To 256
                Cad.GetPrefColour(index, Red(index), Green(index), Blue(index))
            Next index

            Dim prefs As StreamWriter = File.AppendText(PrefsFile)
            prefs.WriteLine()
            prefs.WriteLine("[Colours]")

            For index = 1 To 256
                ' Each line has the form "Colour n,r,g,b"; for example, index 5 with red 255,
                ' green 0 and blue 0 gives "Colour 5,255,0,0".
                prefs.WriteLine("Colour " & index & "," & Red(index) & "," & Green(index) & "," & Blue(index))
            Next index
            ' Background and selection come back here as return values, unlike SaveColours8, which
            ' reads them by name as strings.
            prefs.WriteLine("Background Colour," & backgroundCol)
            prefs.WriteLine("Selection Colour," & selectCol)

            prefs.Flush()
            prefs.Close()
            Cad.Echo("Colour Preferences saved")
            logs.WriteLine("Colour Preferences saved")
            logs.Flush()
            logs.Close()
        Catch ex As Dravarel.MGDS.ApiException
            logs.WriteLine(ex.ApiFunction & " - " & ex.Message)
            logs.Flush()
            logs.Close()
        Finally
            ac.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' Runs for version 9 and above. Unlike SaveColours, it opens the file first and writes each
    ''' colour straight after reading it, so a failure at colour 100 leaves colours 1 to 99 in the
    ''' file. prefs starts as Nothing so the handler can tell whether the file was opened.
    ''' </summary>
    Public Sub SaveColours8()

        Dim index As Integer
        Dim logs As StreamWriter = File.AppendText(logFile)
        Dim backgroundCol As String = ""
        Dim selectCol As String = ""
        Dim prefs As StreamWriter = Nothing

        Dim ac As New Dravarel.MGDS.Conversation
        Try

            ac.Start()
            prefs = File.AppendText(PrefsFile)
            prefs.WriteLine()
            prefs.WriteLine("[Colours]")
            For index = 1 To 256
                ' Each line gains an alpha field; for example, index 5 with values 255, 0, 0 and
                ' alpha 128 gives "Colour 5,255,0,0,128".
                Cad.GetPrefColourEx(index, Red(index), Green(index), Blue(index), Alpha(index))
                prefs.WriteLine("Colour " & index & "," & _
                  Red(index) & "," & Green(index) & "," & Blue(index) & "," & Alpha(index))
            Next index

            ' Background and selection colours are read by name as strings and written exactly as
            ' returned, with no numeric conversion.
            Cad.GetPref("backgroundcolour", backgroundCol)
            Cad.GetPref("selectioncolour", selectCol)
            prefs.WriteLine("Background Colour," & backgroundCol)
            prefs.WriteLine("Selection Colour," & selectCol)

            prefs.Flush()
            prefs.Close()
            Cad.Echo("Colour Preferences saved")
            logs.WriteLine("Colour Preferences saved")
            logs.Flush()
            logs.Close()
        Catch ex As Dravarel.MGDS.ApiException
            ' Closing here flushes the colour lines already written, so a partial Colours section
            ' still reaches the file.
            If prefs IsNot Nothing Then prefs.Close()
            logs.WriteLine(ex.ApiFunction & " - " & ex.Message)
            logs.Flush()
            logs.Close()
        Finally
            ac.Stop()
        End Try
    End Sub
    ''' <summary>
    ''' Every charstyle and linestyle pair, plus the leader, scale, undershoot, overshoot and
    ''' separator settings, is read before the Dimensions section is opened.
    ''' </summary>
    Public Sub SaveDimensions()
        Dim ac As New Dravarel.MGDS.Conversation
        Dim logs As StreamWriter = File.AppendText(logFile)
        Try
            ac.Start()
            Cad.GetPrefDimAngleCstyle(PrefDimAngleCstyle)
            Cad.GetPrefDimAngleLstyle(PrefDimAngleLstyle)
            Cad.GetPrefDimChainCstyle(PrefDimChainCstyle)
            Cad.GetPrefDimChainLstyle(PrefDimChainLstyle)
            Cad.GetPrefDimDatumCstyle(PrefDimDatumCstyle)
            Cad.GetPrefDimDatumLstyle(PrefDimDatumLstyle)
            Cad.GetPrefDimDistCstyle(PrefDimDistCstyle)
            Cad.GetPrefDimDistLstyle(PrefDimDistLstyle)
            Cad.GetPrefDimRadiusCstyle(PrefDimRadiusCstyle)
            Cad.GetPrefDimRadiusLstyle(PrefDimRadiusLstyle)
            Cad.GetPrefDimRunCstyle(PrefDimRunCstyle)
            Cad.GetPrefDimRunLstyle(PrefDimRunLstyle)
            PrefDimFixedLeaders = Cad.GetPrefDimFixedLeaders()
            PrefDimObjScale = Cad.GetPrefDimObjScale()
            Cad.GetPrefDimUndershoot(PrefDimUndershoot)
            Cad.GetPrefDimOvershoot(PrefDimOvershoot)
            PrefDimThousands = Cad.GetPrefDimThousands()
            ' Taking care of new arc length dimension
            If CInt(sActiveVersion) > 8 Then
                Cad.GetPrefDimArcLenCstyle(PrefDimArcLenCstyle)
                Cad.GetPrefDimArcLenLstyle(PrefDimArcLenLstyle)
            End If

            Dim prefs As StreamWriter = File.AppendText(PrefsFile)
            prefs.WriteLine()
            prefs.WriteLine("[Dimensions]")
            prefs.WriteLine("Dim Angle Charstyle," & PrefDimAngleCstyle)
            prefs.WriteLine("Dim Angle Linestyle," & PrefDimAngleLstyle)
            prefs.WriteLine("Dim Chain Charstyle," & PrefDimChainCstyle)
            prefs.WriteLine("Dim Chain Linestyle," & PrefDimChainLstyle)
            prefs.WriteLine("Dim Datum Charstyle," & PrefDimDatumCstyle)
            prefs.WriteLine("Dim Datum Linestyle," & PrefDimDatumLstyle)
            prefs.WriteLine("Dim Dist Charstyle," & PrefDimDistCstyle)
            prefs.WriteLine("Dim Dist Linestyle," & PrefDimDistLstyle)
            prefs.WriteLine("Dim Radius Charstyle," & PrefDimRadiusCstyle)
            prefs.WriteLine("Dim Radius Linestyle," & PrefDimRadiusLstyle)
            prefs.WriteLine("Dim Run Charstyle," & PrefDimRunCstyle)
            prefs.WriteLine("Dim Run Linestyle," & PrefDimRunLstyle)
            prefs.WriteLine("Fixed Length Leader Lines," & PrefDimFixedLeaders)
            prefs.WriteLine("Use Object Scale," & PrefDimObjScale)
            prefs.WriteLine("Undershoot," & PrefDimUndershoot)
            prefs.WriteLine("Overshoot," & PrefDimOvershoot)
            prefs.WriteLine("Use International Thousands Separator," & PrefDimThousands)
            If CInt(sActiveVersion) > 8 Then
                prefs.WriteLine("Dim Arc Length Charstyle," & PrefDimArcLenCstyle)
                prefs.WriteLine("Dim Arc Length Linestyle," & PrefDimArcLenLstyle)
            End If

            prefs.Flush()
            prefs.Close()
            Cad.Echo("Dimension Preferences saved")
            logs.WriteLine("Dimension Preferences saved")
            logs.Flush()
            logs.Close()
        Catch ex As Dravarel.MGDS.ApiException
            logs.WriteLine(ex.ApiFunction & " - " & ex.Message)
            logs.Flush()
            logs.Close()
        Finally
            ac.Stop()
        End Try
    End Sub
    ''' <summary>
    ''' Templates are enumerated with a first/next pair of calls into PrefTemplateName and
    ''' PrefTemplateFile, which grow one slot at a time from index 1; slot 0 is unused.
    ''' </summary>
    Public Sub SaveMultiUser()

        Dim ac As New Dravarel.MGDS.Conversation
        Dim index As Integer
        Dim count As Integer
        Dim ok As Boolean
        Dim logs As StreamWriter = File.AppendText(logFile)
        Try
            ac.Start()
            index = 1
            ' ReDim Preserve keeps the entries already read while adding room for the next call's
            ' output; it also shrinks arrays that an earlier run left larger.
            ReDim Preserve PrefTemplateName(index)
            ReDim Preserve PrefTemplateFile(index)
            ok = Cad.GetPrefFirstTemplate(PrefTemplateName(1), PrefTemplateFile(1))
            ' Each successful call grows the arrays and asks for the next template, so the loop
            ' always ends with one extra slot for the call that failed. With two templates, the
            ' first call succeeds at 1, the next succeeds at 2, and the next fails at 3.
            Do While ok = True
                index = index + 1
                ReDim Preserve PrefTemplateName(index)
                ReDim Preserve PrefTemplateFile(index)
                ok = Cad.GetPrefNextTemplate(PrefTemplateName(index), PrefTemplateFile(index))
            Loop
            ' Removes the slot of the failing call, so the two-template example gives 2. If the
            ' first call already fails, index drops to 0 and the section holds only the count of 0
            ' and the project default.
            index = index - 1

            Cad.GetPrefProjectDefault(PrefProjectDefault)

            Dim prefs As StreamWriter = File.AppendText(PrefsFile)
            prefs.WriteLine()
            prefs.WriteLine("[Multi User]")
            prefs.WriteLine("Number of Templates," & index)
            For count = 1 To index
                ' Str pads positive numbers with a leading space, so the line reads "Template
                ' 1,name,file", with two spaces before the number.
                prefs.WriteLine("Template " & Str(count) & "," & PrefTemplateName(count) & "," & PrefTemplateFile(count))
            Next count
            prefs.WriteLine("Project Default," & PrefProjectDefault)

            prefs.Flush()
            prefs.Close()
            Cad.Echo("MultiUser Preferences saved")
            logs.WriteLine("MultiUser Preferences saved")
            logs.Flush()
            logs.Close()
        Catch ex As Dravarel.MGDS.ApiException
            logs.WriteLine(ex.ApiFunction & " - " & ex.Message)
            logs.Flush()
            logs.Close()
        Finally
            ac.Stop()
        End Try
    End Sub
    Public Sub SaveNudgeValues()
        Dim ac As New Dravarel.MGDS.Conversation
        Dim manFileCreated As Boolean
        Dim logs As StreamWriter = File.AppendText(logFile)
        Try
            ac.Start()
            ' Only the first nudge read is guarded. When it needs a document, a MAN file is
            ' created and the read is tried once more. Any other ApiException here is
            ' swallowed, and the Move By values keep what they held before.
            Try
                Cad.GetPrefNudgeMoveBy(PrefNudgeBy1, PrefNudgeBy2)
            Catch ex As Dravarel.MGDS.ApiException
                If ex.ErrorOccurred(Dravarel.MGDS.AppErrorType.MGDS, Dravarel.MGDS.AppError.RequiresDocument) Then
                    Cad.CreateMANFile()
                    manFileCreated = True
                    Cad.GetPrefNudgeMoveBy(PrefNudgeBy1, PrefNudgeBy2)

                End If
            End Try
            ' The remaining reads run before the created MAN file is closed, so they see the same
            ' open document as the retried Move By read.
            PrefNudgeMode = Cad.GetPrefNudgeMoveMode
            Cad.GetPrefNudgeSwing(PrefNudgeSwing1, PrefNudgeSwing2)
            Cad.GetPrefNudgeMovePercent(PrefNudgePercent1, PrefNudgePercent2)
            Cad.GetPrefNudgeZoom(PrefNudgeZoom1, PrefNudgeZoom2)

            If manFileCreated Then
                ' A MAN file created above is closed without saving before anything is written, so
                ' it leaves no document behind once the reads have succeeded.
                Cad.CloseFile(Dravarel.MGDS.Save.DoNotSave)
                manFileCreated = False
            End If

            Dim prefs As StreamWriter = File.AppendText(PrefsFile)
            prefs.WriteLine()
            prefs.WriteLine("[Nudge Values]")
            ' Each nudge kind is written as one key followed by its two values; for example,
            ' values 10 and 100 give "Move By,10,100".
            prefs.WriteLine("Move By," & PrefNudgeBy1 & "," & PrefNudgeBy2)
            prefs.WriteLine("Mode," & PrefNudgeMode)
            prefs.WriteLine("Swing," & PrefNudgeSwing1 & "," & PrefNudgeSwing2)
            prefs.WriteLine("Percent," & PrefNudgePercent1 & "," & PrefNudgePercent2)
            prefs.WriteLine("Zoom," & PrefNudgeZoom1 & "," & PrefNudgeZoom2)

            prefs.Flush()
            prefs.Close()
            Cad.Echo("Nudge Preferences saved")
            logs.WriteLine("Nudge Preferences saved")
            logs.Flush()
            logs.Close()
        Catch ex As Dravarel.MGDS.ApiException
            logs.WriteLine(ex.ApiFunction & " - " & ex.Message)
            logs.Flush()
            logs.Close()
        Finally
            ac.Stop()
        End Try
    End Sub
    Public Sub SaveRenderer()
        Dim ac As New Dravarel.MGDS.Conversation
        Dim prefs As StreamWriter
        Dim logs As StreamWriter = File.AppendText(logFile)
        Try
            ac.Start()
            ' Default Light is set to the string "false" rather than read, so it is always written
            ' as false.
            PrefDefLight = "false"
            Cad.GetPrefImagesDir(PrefImagesDir)
            PrefRenderConversion = Cad.GetPrefRenderConversion()
            ' The four values from one call go onto a single Image Size line in the order size,
            ' aspect, width, height.
            Cad.GetPrefRenderImageSize(PrefRenderImageSize, PrefRenderImageAspect, PrefRenderImageWidth, PrefRenderImageHeight)
            PrefRenderQuality = Cad.GetRenderQuality
            PrefRenderOrient = Cad.GetRenderOrientation

            prefs = File.AppendText(PrefsFile)
            prefs.WriteLine()
            prefs.WriteLine("[Renderer]")
            prefs.WriteLine("Default Light," & PrefDefLight)
            prefs.WriteLine("Images Directory," & PrefImagesDir)
            prefs.WriteLine("Render Conversion," & PrefRenderConversion)
            prefs.WriteLine("Image Size," & PrefRenderImageSize & "," & PrefRenderImageAspect & "," & PrefRenderImageWidth & "," & PrefRenderImageHeight)
            prefs.WriteLine("Render Quality," & PrefRenderQuality)
            prefs.WriteLine("Render Orientation," & PrefRenderOrient)

            prefs.Flush()
            prefs.Close()
            Cad.Echo("Renderer Preferences saved")
            logs.WriteLine("Renderer Preferences saved")
            logs.Flush()
            logs.Close()
        Catch ex As Dravarel.MGDS.ApiException
            logs.WriteLine(ex.ApiFunction & " - " & ex.Message)
            logs.Flush()
            logs.Close()
        Finally
            ac.Stop()
        End Try
    End Sub
    Public Sub SaveViewControls()
        Dim index As Dravarel.MGDS.PrefViewControl
        Dim ac As New Dravarel.MGDS.Conversation
        Dim vf As Dravarel.MGDS.ButtonVis
        Dim logs As StreamWriter = File.AppendText(logFile)

        Try
            ac.Start()
            PrefViewCOrient = Cad.GetPrefViewCOrient()
            Dim prefs As StreamWriter = File.AppendText(PrefsFile)
            prefs.WriteLine()
            prefs.WriteLine("[View Controls]")
            prefs.WriteLine("Orientation," & PrefViewCOrient)
            ' NumButtons stays 1 for version 9 and below, so only the first button is written;
            ' version 10 and above write buttons 1 to 45.
            Dim NumButtons As Integer = 1
            If CInt(sActiveVersion) > 9 Then
                NumButtons = 45 ' In earlier versions, reading beyond 44 has dire consequences - it changes the ViewControl buttons
            End If
            For index = 1 To NumButtons
                ' Clearing ViewButton for each button stops a flag set for an earlier button from
                ' carrying into this line; slots 1 to 4 hold the four visibility flags, and slot 0
                ' is unused.
                Array.Clear(ViewButton, 0, ViewButton.Length)
                Try
                    ' The inner handler swallows any exception for one button, ApiException
                    ' included, so that button's line is skipped and the loop goes on. The outer
                    ' ApiException handler therefore only sees a failure of the orientation read.
                    vf = Cad.GetPrefViewControl(index)
                    ' And on the flag value gives a nonzero result when the bit is set, which
                    ' converts to True; a button with Wnd2D and Nav3D set is written with the
                    ' values 1,0,0,1.
                    If (vf And ButtonVis.Wnd2D) Then ViewButton(1) = 1
                    If (vf And ButtonVis.Wnd3D) Then ViewButton(2) = 1
                    If (vf And ButtonVis.Nav2D) Then ViewButton(3) = 1
                    If (vf And ButtonVis.Nav3D) Then ViewButton(4) = 1
                    prefs.WriteLine("Button" & index & "," & ViewButton(1) & "," _
                      & ViewButton(2) & "," & ViewButton(3) & "," & ViewButton(4))
                Catch ex As Exception

                End Try
            Next index
            prefs.Flush()
            prefs.Close()
            Cad.Echo("View Control Preferences saved")
            logs.WriteLine("View Control Preferences saved")
            logs.Flush()
            logs.Close()

        Catch ex As Dravarel.MGDS.ApiException
            logs.WriteLine(ex.ApiFunction & " - " & ex.Message)
            logs.Flush()
            logs.Close()
        Finally
            ac.Stop()
        End Try
    End Sub
    ''' <summary>
    ''' PrefsFile is opened before the Try, so the handler closes it; if GetOptWindowStatus fails,
    ''' nothing has been written yet and the section is absent.
    ''' </summary>
    Public Sub SaveWindowStatus()

        Dim ac As New Dravarel.MGDS.Conversation
        Dim optw As Dravarel.MGDS.OptWindow

        Dim logs As StreamWriter = File.AppendText(logFile)
        Dim prefs As StreamWriter = File.AppendText(PrefsFile)

        Try
            ac.Start()
            optw = Cad.GetOptWindowStatus()
            prefs.WriteLine()
            prefs.WriteLine("[Window Status]")
            ' Each of the seven flags is tested with And and recorded as 1 or 0 in the shared
            ' WindowStatus, which is overwritten before every line. For example, a status with
            ' only Query and ToolBar set writes 1 for Query and Toolbars and 0 for the other five.
            If optw And OptWindow.Query Then
                WindowStatus = 1
            Else
                WindowStatus = 0
            End If
            prefs.WriteLine("Query," & WindowStatus)
            If optw And OptWindow.Dialog Then
                WindowStatus = 1
            Else
                WindowStatus = 0
            End If
            prefs.WriteLine("Dialog," & WindowStatus)
            If optw And OptWindow.ToolBar Then
                WindowStatus = 1
            Else
                WindowStatus = 0
            End If
            prefs.WriteLine("Toolbars," & WindowStatus)

            If optw And OptWindow.ViewParam Then
                WindowStatus = 1
            Else
                WindowStatus = 0
            End If
            prefs.WriteLine("View Parameters," & WindowStatus)

            If optw And OptWindow.Navigate Then
                WindowStatus = 1
            Else
                WindowStatus = 0
            End If
            prefs.WriteLine("Navigator," & WindowStatus)

            If optw And OptWindow.Organizer Then
                WindowStatus = 1
            Else
                WindowStatus = 0
            End If
            prefs.WriteLine("Organiser," & WindowStatus)

            If optw And OptWindow.miniWindowEditor Then
                WindowStatus = 1
            Else
                WindowStatus = 0
            End If
            prefs.WriteLine("Mini Window Editor," & WindowStatus)

            prefs.Flush()
            prefs.Close()
            Cad.Echo("Window Status Preferences saved")
            logs.WriteLine("Window Status Preferences saved")
            logs.Flush()
            logs.Close()
        Catch ex As Dravarel.MGDS.ApiException
            prefs.Close()
            logs.WriteLine(ex.ApiFunction & " - " & ex.Message)
            logs.Flush()
            logs.Close()
        Finally
            ac.Stop()
        End Try
    End Sub
End Module

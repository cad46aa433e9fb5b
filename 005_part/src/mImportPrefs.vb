' Imports saved preferences from a line-based text file into the session behind the Cad object.
' ImportPrefs reads the first line to set the shared verNumber and to compare the saved product
' name with sActiveProduct, then calls each Read routine in a fixed order. Each Read routine
' reopens file number 1 from the start, scans for its own section header, reads alternating label
' and value fields into shared Pref variables, then starts a Conversation and hands the values to
' Cad. Every routine opens and closes handle 1 itself, so no two may hold it at once, and
' verNumber must be set before any of them runs.
Option Strict Off
Option Explicit On
Imports Dravarel.MGDS

Friend Module mImportPrefs
	
	''' <summary>
	''' Reads the header line once, then calls the section readers one after another. Each reader
	''' catches and logs its own errors without rethrowing, so a bad or missing section is logged
	''' and the next section is still imported. The Catch here covers only the header step, such as
	''' a missing file or a header line the version parsing cannot handle.
	''' </summary>
	Public Sub ImportPrefs()
		
		Dim sInputLine As String
		Dim lTemp As Integer
		Dim sVer As String
		Dim oLogWrite As System.IO.StreamWriter
		
		' The log is appended to and closed after each message, so every line is on disk even if a
		' later step fails.
		oLogWrite = System.IO.File.AppendText(LogFile)
		oLogWrite.WriteLine("Importing Preferences")
		oLogWrite.Flush()
		oLogWrite.Close()
		
		Try
			' Handle 1 is opened here only to read the header line. It must be closed before the
			' readers run, because each of them opens handle 1 again.
			FileOpen(1, PrefsFile, OpenMode.Input)
			
			' Import the File Version and Product Type line
			sInputLine = LineInput(1)
			
			' Populate Version Number
			
			lTemp = InStr(sInputLine, ".")
			' Takes the text from two characters before the first dot. For a line ending in
			' "10.2]", sVer is "10.2]". If there is no dot, InStr returns 0 and the start is -2,
			' and a dot in position 1 or 2 also gives a start of zero or less. Mid raises an error
			' for any such start, and the Catch below handles it.
			sVer = Mid(sInputLine, lTemp - 2)
			' Val reads the leading number and stops at the first character that can't be part of
			' one, so "10.2]" gives 10.2 and " 9.1]" gives 9.1. Every reader compares verNumber
			' with 8 or 9 to choose the field layout.
			verNumber = Val(sVer)
			
			' Skips the first character of the header and compares the next Len(sActiveProduct)
			' characters with the running product name. This is a prefix match, so a saved name
			' that only begins with the current name still passes.
			If Mid(sInputLine, 2, Len(sActiveProduct)) <> sActiveProduct Then
				' The message drops the first and last characters of the header to show the saved
				' product name. Answering No closes the file, logs the stop and leaves every
				' setting unchanged.
				If MsgBox("Importing preferences" & vbCrLf & "Version mismatch." & vbCrLf & "Saved file is for " & Mid(sInputLine, 2, Len(sInputLine) - 2) & vbCrLf & "Current session is " & sActiveProduct & vbCrLf & "Do you wish to import the settings into " & sActiveProduct & " ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical) = MsgBoxResult.No Then
					FileClose(1)
					oLogWrite = System.IO.File.AppendText(LogFile)
					oLogWrite.WriteLine("Version mismatch. Import stopped")
					oLogWrite.Flush()
					oLogWrite.Close()
					Exit Sub
				Else
					' Records that the user accepted importing across products; the import then
					' carries on as if the names matched.
					ignoreDiff = True
				End If
			End If
			' Closing here frees handle 1 for the readers that follow, each of which opens it with
			' FileOpen(1, ...).
			FileClose(1)
			
			' ReadGeneral must come first among the readers only in the sense that all of them
			' rely on verNumber, which is already set above. The sections themselves can sit in
			' any order in the file, because each reader scans from the top.
			ReadGeneral()
			oLogWrite = System.IO.File.AppendText(LogFile)
			oLogWrite.WriteLine("Imported General")
			oLogWrite.Flush()
			oLogWrite.Close()
			
			ReadWindowStatus()
			oLogWrite = System.IO.File.AppendText(LogFile)
			oLogWrite.WriteLine("Imported WindowStatus")
			oLogWrite.Flush()
			oLogWrite.Close()
			
			ReadFileLocations()
			oLogWrite = System.IO.File.AppendText(LogFile)
			oLogWrite.WriteLine("Imported FileLocations")
			oLogWrite.Flush()
			oLogWrite.Close()
			
			ReadNameAssist()
			oLogWrite = System.IO.File.AppendText(LogFile)
			oLogWrite.WriteLine("Imported NameAssist")
			oLogWrite.Flush()
			oLogWrite.Close()
			
			ReadRaster()
			
			oLogWrite = System.IO.File.AppendText(LogFile)
			oLogWrite.WriteLine("Imported Raster")
			oLogWrite.Flush()
			oLogWrite.Close()
			
			ReadFileConversion()
			oLogWrite = System.IO.File.AppendText(LogFile)
			oLogWrite.WriteLine("Imported FileConversion")
			oLogWrite.Flush()
			oLogWrite.Close()
			
			ReadViewControls()
			oLogWrite = System.IO.File.AppendText(LogFile)
			oLogWrite.WriteLine("Imported ViewControls")
			oLogWrite.Flush()
			oLogWrite.Close()
			
			ReadNudgeValues()
			oLogWrite = System.IO.File.AppendText(LogFile)
			oLogWrite.WriteLine("Imported NudgeValues")
			oLogWrite.Flush()
			oLogWrite.Close()
			
			' Above version 8 the colours carry alpha, as the export writes them.
			If verNumber > 8 Then
				ReadColours8()
				oLogWrite = System.IO.File.AppendText(LogFile)
				oLogWrite.WriteLine("Imported Version 8 Colours")
				oLogWrite.Flush()
				oLogWrite.Close()
			Else
				ReadColours()
				oLogWrite = System.IO.File.AppendText(LogFile)
				oLogWrite.WriteLine("Imported Colours")
				oLogWrite.Flush()
				oLogWrite.Close()
			End If
			ReadDimensions()
			oLogWrite = System.IO.File.AppendText(LogFile)
			oLogWrite.WriteLine("Imported Dimensions")
			oLogWrite.Flush()
			oLogWrite.Close()
			
			' InStr(...) = 1 means the product name starts with the given text. The multi-user
			' section is read only when the name has one of these two prefixes.
			If InStr(1, sActiveProduct, "MicroGDS Pro") = 1 Or InStr(1, sActiveProduct, "MicroGDS Plus") = 1 Then
				ReadMultiUser()
				oLogWrite = System.IO.File.AppendText(LogFile)
				oLogWrite.WriteLine("Imported MultiUser")
				oLogWrite.Flush()
				oLogWrite.Close()
			End If
			' The renderer section is read only for a different pair of product-name prefixes, so
			' some products import both sections and some import neither.
			If InStr(1, sActiveProduct, "MicroGDS Pro") = 1 Or InStr(1, sActiveProduct, "MicroGDS Compact3D") = 1 Then
				ReadRenderer()
				oLogWrite = System.IO.File.AppendText(LogFile)
				oLogWrite.WriteLine("Imported Renderer")
				oLogWrite.Flush()
				oLogWrite.Close()
			End If
			
			oLogWrite = System.IO.File.AppendText(LogFile)
			oLogWrite.WriteLine("Preferences imported")
			oLogWrite.Flush()
			oLogWrite.Close()
		Catch e As Exception
			MsgBox(e.Message, MsgBoxStyle.Exclamation)
			oLogWrite = System.IO.File.AppendText(LogFile)
			oLogWrite.WriteLine(e.Message)
			oLogWrite.Flush()
			oLogWrite.Close()
		End Try
	End Sub
	
	''' <summary>
	''' Reads the General section: fixed flags, then guides, guide style and snap cycle when
	''' verNumber is above 8, and applies them through Cad. The scan, parse and apply pattern here
	''' is the same one every other reader follows.
	''' </summary>
	Public Sub ReadGeneral()
		
		Dim sTemp As String
		Dim lNum As Integer
		Dim lColIndex As Integer
		Dim lRed As Integer
		Dim lWidth As Integer
		Dim lGreen As Integer
		Dim lBlue As Integer
		Dim lAlpha As Integer
		Dim sString As String
		Dim oConv As Conversation
		Dim oLogWrite As System.IO.StreamWriter
		
		' The log writer is opened before the Try and closed in both the success and the Catch
		' branch. The Exit Sub after each close keeps it from being used again.
		oLogWrite = System.IO.File.AppendText(LogFile)
		sTemp = ""
		oConv = New Conversation
		Try
			' Reopens the preferences file from its start, so this section is found wherever it
			' lies in the file.
			FileOpen(1, PrefsFile, OpenMode.Input)
			' Scans line by line for the exact header text. If the header is never found, the loop
			' ends at EOF and the Cad calls below apply whatever the shared Pref variables already
			' hold.
			While Not EOF(1)
				sString = LineInput(1)
				
				If sString = "[General]" Then
					' Every value in the section is preceded by a label field that is read into
					' sTemp and discarded. The value fields must come in exactly this order.
					Input(1, sTemp)
					
					Input(1, PrefBackup)
					Input(1, sTemp)
					Input(1, PrefCheckOnOpen)
					Input(1, sTemp)
					Input(1, PrefDynamicPointerPos)
					Input(1, sTemp)
					Input(1, PrefFloatingPromptBar)
					Input(1, sTemp)
					Input(1, PrefGreeking)
					Input(1, sTemp)
					Input(1, PrefMeasureDialogues)
					Input(1, sTemp)
					Input(1, PrefOpenAsIcon)
					Input(1, sTemp)
					Input(1, PrefShowTextFormulas)
					Input(1, sTemp)
					Input(1, PrefShowZeroInches)
					Input(1, sTemp)
					Input(1, PrefStarAttrib)
					Input(1, sTemp)
					Input(1, PrefRightButton)
					Input(1, sTemp)
					Input(1, PrefShowSnapErrors)
					Input(1, sTemp)
					Input(1, PrefSnapHiddenLine)
					Input(1, sTemp)
					Input(1, PrefSnapsAsWords)
					Input(1, sTemp)
					Input(1, PrefSetAngleUnits)
					Input(1, sTemp)
					Input(1, PrefSetAngleDec)
					
					' Files above version 8 carry extra fields after the angle settings. An older
					' file stops here, so verNumber decides how many fields are consumed.
					If verNumber > 8 Then
						Input(1, sTemp)
						lNum = 0
						
						' Guide rows continue for as long as the label just read contains
						' "Guides". The first label without it belongs to the guide pattern field
						' read after the loop.
						Do While InStr(sTemp, "Guides") <> 0
							Input(1, sString)
							
							' Each guide value has the form x/y/z. lSepPos holds the positions of
							' the first and second slash.
							Dim lSepPos(1) As Integer
							lSepPos(0) = InStr(sString, "/") 'find the "/" character, which is the seperator
							lSepPos(1) = InStr(lSepPos(0) + 1, sString, "/")
							
							
							' For "1.5/2/0" the slashes are at 4 and 6, so x is Mid(1, 3) = "1.5",
							' y is Mid(5, 1) = "2" and z is Mid(7) = "0". Each part is then
							' converted with CDbl.
							PrefGuides(lNum).x = CDbl(Mid(sString, 1, lSepPos(0) - 1))
							PrefGuides(lNum).y = CDbl(Mid(sString, lSepPos(0) + 1, lSepPos(1) - (lSepPos(0) + 1)))
							PrefGuides(lNum).z = CDbl(Mid(sString, lSepPos(1) + 1))
							lNum = lNum + 1
							numPrefGuides = lNum
							' Keeps the guides read so far and grows the array, so its upper bound
							' equals the count read and one more slot is ready for the next row.
							ReDim Preserve PrefGuides(numPrefGuides)
							lSepPos(0) = 0
							lSepPos(1) = 0
							' Reads the next label, which either starts another guide row or ends
							' the loop.
							Input(1, sTemp)
						Loop 
						
						' The label for this field was already read as the last sTemp of the guide
						' loop, so no separate label read comes first.
						Input(1, gPattern)
						Input(1, sTemp)
						Input(1, lWidth)
						Input(1, sTemp)
						Input(1, lColIndex)
						Input(1, sTemp)
						Input(1, lRed)
						Input(1, sTemp)
						Input(1, lGreen)
						Input(1, sTemp)
						Input(1, lBlue)
						Input(1, sTemp)
						Input(1, lAlpha)
						Input(1, sTemp)
						
						Input(1, PrefSnapCycle)
						
					End If
					' Stops the scan at once, so later lines in the file are never read by this
					' routine.
					Exit While
				End If
			End While
			' The Cad calls are made only after the conversation has started. The Finally stops it
			' whether the calls succeed or fail.
			oConv.Start()
			
			Cad.PrefBackup(PrefBackup)
			Cad.PrefCheckOnOpen(PrefCheckOnOpen)
			Cad.PrefDynamicPointerPos(PrefDynamicPointerPos)
			Cad.PrefFloatingPromptBar(PrefFloatingPromptBar)
			Cad.PrefGreeking(PrefGreeking)
			Cad.PrefMeasureDialogues(PrefMeasureDialogues)
			Cad.PrefOpenAs(PrefOpenAsIcon)
			Cad.PrefShowTextFormulas(PrefShowTextFormulas)
			Cad.PrefShowZeroInches(PrefShowZeroInches)
			Cad.PrefStarAttrib(PrefStarAttrib)
			Cad.PrefRightBtn(PrefRightButton)
			Cad.PrefShowSnapErrors(PrefShowSnapErrors)
			Cad.PrefSnapHiddenLine(PrefSnapHiddenLine)
			Cad.PrefSnapsAsWords(PrefSnapsAsWords)
			Cad.SetAngle(PrefSetAngleUnits, PrefSetAngleDec)
			
			' The guide and snap values are applied only when they were read. Guides are sent only
			' if at least one row was found.
			If verNumber > 8 Then
				If numPrefGuides > 0 Then
					Cad.PrefGuides(numPrefGuides, PrefGuides)
				End If
				Cad.PrefGuideStyle(gPattern, lWidth, lColIndex, lRed, lGreen, lBlue, lAlpha)
				Cad.PrefSnapCycle(PrefSnapCycle)
			End If
			
			
			Cad.Echo("General Preferences loaded")
			oLogWrite.WriteLine("General Preferences loaded")
			oLogWrite.Flush()
			oLogWrite.Close()
			Exit Sub
		Catch e As Exception
			oLogWrite.WriteLine(e.Message)
			oLogWrite.Flush()
			oLogWrite.Close()
			Exit Sub
		Finally
			' Runs on every exit path. It stops the conversation only if it was started and always
			' closes handle 1, so the next reader can open it again.
			If oConv.Started Then
				oConv.Stop()
			End If
			FileClose(1)
		End Try
	End Sub
	
	''' <summary>
	''' Reads the File Locations section in the same label and value pattern as ReadGeneral. Four
	''' more file paths are read when verNumber is above 8.
	''' </summary>
	Public Sub ReadFileLocations()
		
		Dim sTemp, sString As String
		Dim oConv As Conversation
		Dim oLogWrite As System.IO.StreamWriter
		
		oLogWrite = System.IO.File.AppendText(LogFile)
		sTemp = ""
		oConv = New Conversation
		
		Try
			FileOpen(1, PrefsFile, OpenMode.Input)
			While Not EOF(1)
				sString = LineInput(1)
				
				' The header must match exactly, including case and the space inside it.
				If sString = "[File Locations]" Then
					Input(1, sTemp)
					
					Input(1, PrefCVFFiles)
					Input(1, sTemp)
					Input(1, PrefTextDir)
					Input(1, sTemp)
					Input(1, PrefMenuCfg)
					Input(1, sTemp)
					Input(1, PrefTemplates)
					Input(1, sTemp)
					Input(1, PrefBlankManFile)
					Input(1, sTemp)
					Input(1, PrefDXFLineTypeFile)
					Input(1, sTemp)
					Input(1, PrefDXFTextStyleFile)
					Input(1, sTemp)
					Input(1, PrefStyleMapName)
					Input(1, sTemp)
					Input(1, PrefEntityMapName)
					
					If verNumber > 8 Then
						Input(1, sTemp)
						Input(1, PrefAnglesFile)
						Input(1, sTemp)
						Input(1, PrefPaperSizesFile)
						Input(1, sTemp)
						Input(1, PrefScalesFile)
						Input(1, sTemp)
						Input(1, PrefDTDLocation)
					End If
					Exit While
				End If
			End While
			
			oConv.Start()
			Cad.PrefCVFFiles(PrefCVFFiles)
			Cad.PrefTextDir(PrefTextDir)
			Cad.PrefMenuCfg(PrefMenuCfg)
			Cad.PrefTemplates(PrefTemplates)
			Cad.PrefBlankManFile(PrefBlankManFile)
			Cad.PrefDXFLineTypeFile(PrefDXFLineTypeFile)
			Cad.PrefDXFTextStyleFile(PrefDXFTextStyleFile)
			' The style and entity map names go through the generic Pref call as name="value"
			' strings, with Chr(34) adding the double quotes around the path.
			Cad.Pref("StyleMapName=" & Chr(34) & PrefStyleMapName & Chr(34), "")
			Cad.Pref("EntityMapName=" & Chr(34) & PrefEntityMapName & Chr(34), "")
			
			' The same version test as the reading block above, so paths that were never read are
			' never sent.
			If verNumber > 8 Then
				Dim sPref As String
				sPref = ""
				Cad.Pref("ANGLESFILE=" & Chr(34) & PrefAnglesFile & Chr(34), sPref)
				Cad.Pref("PAPERSIZES=" & Chr(34) & PrefPaperSizesFile & Chr(34), sPref)
				Cad.Pref("SCALESFILE=" & Chr(34) & PrefScalesFile & Chr(34), sPref)
				Cad.Pref("DTD=" & Chr(34) & PrefDTDLocation & Chr(34), sPref)
			End If
			Cad.Echo("File Location Preferences loaded")
			oLogWrite.WriteLine("File Location Preferences loaded")
			oLogWrite.Flush()
			oLogWrite.Close()
			Exit Sub
		Catch e As Exception
			oLogWrite.WriteLine(e.Message)
			oLogWrite.Flush()
			oLogWrite.Close()
			Exit Sub
		Finally
			If oConv.Started Then
				oConv.Stop()
			End If
			FileClose(1)
		End Try
	End Sub
	
	''' <summary>
	''' Reads the Name Assistants section, with default names, assistant applications, assistant
	''' configurations and the unique-layer-name flag, and applies each one through Cad.
	''' </summary>
	Public Sub ReadNameAssist()
		
		Dim sTemp, sString As String
		Dim oConv As Conversation
		Dim oLogWrite As System.IO.StreamWriter
		
		oLogWrite = System.IO.File.AppendText(LogFile)
		sTemp = ""
		oConv = New Conversation
		
		Try
			FileOpen(1, PrefsFile, OpenMode.Input)
			While Not EOF(1)
				sString = LineInput(1)
				
				' The section has no version-dependent fields, so the same seven values are read
				' from every file.
				If sString = "[Name Assistants]" Then
					Input(1, sTemp)
					
					Input(1, PrefDefLayName)
					Input(1, sTemp)
					Input(1, PrefDefObjName)
					Input(1, sTemp)
					Input(1, PrefLayAssistApplic)
					Input(1, sTemp)
					Input(1, PrefLayAssistCfg)
					Input(1, sTemp)
					Input(1, PrefObjAssistApplic)
					Input(1, sTemp)
					Input(1, PrefObjAssistCfg)
					Input(1, sTemp)
					Input(1, PrefLayNamesUnique)
					
					Exit While
				End If
			End While
			oConv.Start()
			Cad.PrefDefLayName(PrefDefLayName)
			Cad.PrefDefObjName(PrefDefObjName)
			Cad.PrefLayAssistApplic(PrefLayAssistApplic)
			Cad.PrefLayAssistCfg(PrefLayAssistCfg)
			Cad.PrefObjAssistApplic(PrefObjAssistApplic)
			Cad.PrefObjAssistCfg(PrefObjAssistCfg)
			Cad.PrefLayNamesUnique(PrefLayNamesUnique)
			Cad.Echo("Name Assistant Preferences loaded")
			oLogWrite.WriteLine("Name Assistant Preferences loaded")
			oLogWrite.Flush()
			oLogWrite.Close()
			Exit Sub
		Catch e As Exception
			oLogWrite.WriteLine(e.Message)
			oLogWrite.Flush()
			oLogWrite.Close()
			Exit Sub
		Finally
			If oConv.Started Then
				oConv.Stop()
			End If
			FileClose(1)
		End Try
	End Sub
	
	''' <summary>
	''' Reads the Raster section, which holds the editor settings for several image formats plus the
	''' raster cache and two raster options, and applies them through Cad.
	''' </summary>
	Public Sub ReadRaster()
		
		Dim sTemp, sString As String
		Dim oConv As Conversation
		Dim oLogWrite As System.IO.StreamWriter
		
		oLogWrite = System.IO.File.AppendText(LogFile)
		sTemp = ""
		oConv = New Conversation
		
		Try
			FileOpen(1, PrefsFile, OpenMode.Input)
			While Not EOF(1)
				sString = LineInput(1)
				
				If sString = "[Raster]" Then
					Input(1, sTemp)
					
					Input(1, PrefBmpDibEditor)
					Input(1, sTemp)
					Input(1, PrefEpixEditor)
					Input(1, sTemp)
					Input(1, PrefJpegEditor)
					Input(1, sTemp)
					Input(1, PrefRasterCache)
					Input(1, sTemp)
					Input(1, PrefRasterOpt1)
					Input(1, sTemp)
					Input(1, PrefRasterOpt2)
					Input(1, sTemp)
					Input(1, PrefTiffEditor)
					
					Exit While
				End If
			End While
			oConv.Start()
			Cad.PrefBmpDibEditor(PrefBmpDibEditor)
			Cad.PrefEpixEditor(PrefEpixEditor)
			Cad.PrefJpegEditor(PrefJpegEditor)
			Cad.PrefRasterCache(PrefRasterCache)
			Cad.PrefRasterOpt1(PrefRasterOpt1)
			Cad.PrefRasterOpt2(PrefRasterOpt2)
			Cad.PrefTiffEditor(PrefTiffEditor)
			Cad.Echo("Raster Preferences loaded")
			oLogWrite.WriteLine("Raster Preferences loaded")
			oLogWrite.Flush()
			oLogWrite.Close()
			Exit Sub
		Catch e As Exception
			oLogWrite.WriteLine(e.Message)
			oLogWrite.Flush()
			oLogWrite.Close()
			Exit Sub
		Finally
			If oConv.Started Then
				oConv.Stop()
			End If
			FileClose(1)
		End Try
	End Sub
	
	''' <summary>
	''' Reads the File Conversion section, with format, DXF and plot settings. Three more flags are
	''' read when verNumber is above 8.
	''' </summary>
	Public Sub ReadFileConversion()
		
		Dim sTemp, sString As String
		Dim oConv As Conversation
		Dim oLogWrite As System.IO.StreamWriter
		
		oLogWrite = System.IO.File.AppendText(LogFile)
		sTemp = ""
		oConv = New Conversation
		
		Try
			FileOpen(1, PrefsFile, OpenMode.Input)
			While Not EOF(1)
				sString = LineInput(1)
				If sString = "[File Conversion]" Then
					Input(1, sTemp)
					
					Input(1, PrefBifFormat)
					Input(1, sTemp)
					Input(1, PrefBifRetainItems)
					Input(1, sTemp)
					Input(1, PrefDwfCompress)
					Input(1, sTemp)
					Input(1, PrefDxfBinary)
					Input(1, sTemp)
					Input(1, PrefDxfExplode)
					Input(1, sTemp)
					Input(1, PrefDxfPlaces)
					Input(1, sTemp)
					Input(1, PrefDxfVersion)
					Input(1, sTemp)
					Input(1, PrefPloHatchSpacing)
					Input(1, sTemp)
					' The plot width and height are read as two labelled fields but sent together
					' in one PrefPLOSize call below.
					Input(1, PrefPloPens)
					Input(1, sTemp)
					Input(1, PrefPloWidth)
					Input(1, sTemp)
					Input(1, PrefPloHeight)
					
					If verNumber > 8 Then
						Input(1, sTemp)
						Input(1, PrefCreateAssemblies)
						Input(1, sTemp)
						Input(1, PrefDimIntelText)
						Input(1, sTemp)
						Input(1, PrefDXFHandles)
					End If
					Exit While
				End If
			End While
			oConv.Start()
			Cad.PrefBIFFormat(PrefBifFormat)
			Cad.PrefBIFRetainItems(PrefBifRetainItems)
			Cad.PrefDXFBinary(PrefDxfBinary)
			Cad.PrefDXFExplode(PrefDxfExplode)
			Cad.PrefDXFPlaces(PrefDxfPlaces)
			Cad.PrefDXFVersion(PrefDxfVersion)
			Cad.PrefPLOHatchSpacing(PrefPloHatchSpacing)
			Cad.PrefPLOPens(PrefPloPens)
			Cad.PrefPLOSize(PrefPloWidth, PrefPloHeight)
			' These values are appended to the pref name without quotes, unlike the file paths in
			' ReadFileLocations.
			If verNumber > 8 Then
				Dim sPref As String
				sPref = ""
				Cad.Pref("CreateAssemblies=" & PrefCreateAssemblies, sPref)
				Cad.Pref("DimIntelligentText=" & PrefDimIntelText, sPref)
				Cad.Pref("DXFHandles=" & PrefDXFHandles, sPref)
			End If
			Cad.Echo("File Conversion Preferences loaded")
			oLogWrite.WriteLine("File Conversion Preferences loaded")
			oLogWrite.Flush()
			oLogWrite.Close()
			Exit Sub
		Catch e As Exception
			oLogWrite.WriteLine(e.Message)
			oLogWrite.Flush()
			oLogWrite.Close()
			Exit Sub
		Finally
			If oConv.Started Then
				oConv.Stop()
			End If
			FileClose(1)
		End Try
	End Sub
	
	''' <summary>
	''' Colour layout up to version 8: 256 entries, numbered 1 to 256, each with a label followed
	''' by red, green and blue. Background and selection colour indices come after the entries.
	''' </summary>
	Public Sub ReadColours()
		
		' Colour values are kept in locals and applied one entry at a time, so a read error part
		' way through leaves the earlier entries already applied.
		Dim lRed, lGreen, lBlue As Integer
		Dim sTemp, sString As String
		Dim lBack, lInd, lSelect As Integer
		Dim oConv As Conversation
		Dim oLogWrite As System.IO.StreamWriter
		
		oLogWrite = System.IO.File.AppendText(LogFile)
		sTemp = ""
		oConv = New Conversation
		
		Try
			FileOpen(1, PrefsFile, OpenMode.Input)
			While Not EOF(1)
				sString = LineInput(1)
				' The conversation starts only once the section is found, because every Cad call
				' in this routine happens inside this block.
				If sString = "[Colours]" Then
					oConv.Start()
					' Reads 256 entries, numbered 1 to 256. Each entry is a label field followed
					' by red, green and blue, and each is passed to Cad as soon as it is read.
					For lInd = 1 To 256
						Input(1, sTemp)
						Input(1, lRed)
						Input(1, lGreen)
						Input(1, lBlue)
						
						Cad.PrefColour(lInd, lRed, lGreen, lBlue)
					Next lInd
					
					' The background and selection values come right after the last colour entry.
					' Each is preceded by its own label field.
					Input(1, sTemp)
					Input(1, lBack)
					Input(1, sTemp)
					Input(1, lSelect)
					Cad.PrefBackgroundCol(lBack)
					Cad.PrefSelectCol(lSelect)
					Exit While
				End If
			End While
			Cad.Echo("Colour Preferences loaded")
			oLogWrite.WriteLine("Colour Preferences loaded")
			oLogWrite.Flush()
			oLogWrite.Close()
			Exit Sub
		Catch e As Exception
			oLogWrite.WriteLine(e.Message)
			oLogWrite.Flush()
			oLogWrite.Close()
			Exit Sub
		Finally
			If oConv.Started Then
				oConv.Stop()
			End If
			FileClose(1)
		End Try
	End Sub
	
	''' <summary>
	''' Colour layout above version 8: each of the 256 entries carries red, green, blue and alpha.
	''' </summary>
	Public Sub ReadColours8()
		
		' Reads the 256 entries into the shared Red, Green, Blue and Alpha arrays, at the same
		' 1-based index that is passed to PrefColourEx.
		Dim sTemp, sString As String
		Dim lInd As Integer
		Dim oConv As Conversation
		Dim oLogWrite As System.IO.StreamWriter
		Dim sCommand, sResult As String
		
		oLogWrite = System.IO.File.AppendText(LogFile)
		sTemp = ""
		sCommand = ""
		sResult = ""
		
		oConv = New Conversation
		
		Try
			FileOpen(1, PrefsFile, OpenMode.Input)
			While Not EOF(1)
				sString = LineInput(1)
				If sString = "[Colours]" Then
					' As in ReadColours, the conversation is started only when the section header
					' is found.
					oConv.Start()
					For lInd = 1 To 256
						Input(1, sTemp)
						Input(1, Red(lInd))
						Input(1, Green(lInd))
						Input(1, Blue(lInd))
						Input(1, Alpha(lInd))
						Cad.PrefColourEx(lInd, Red(lInd), Green(lInd), Blue(lInd), Alpha(lInd))
						
					Next lInd
					
					Input(1, sTemp)
					' The background value is read as text and sent as a "backgroundcolour=" pref
					' string, rather than through a typed call as in ReadColours.
					Input(1, sCommand)
					sCommand = "backgroundcolour=" & sCommand
					Cad.Pref(sCommand, sResult)
					Input(1, sTemp)
					' The selection colour follows the same pattern with its own label field
					' before the value.
					Input(1, sCommand)
					sCommand = "selectioncolour=" & sCommand
					Cad.Pref(sCommand, sResult)
					Exit While
				End If
			End While
			Cad.Echo("Colour Preferences loaded")
			oLogWrite.WriteLine("Colour Preferences loaded")
			oLogWrite.Flush()
			oLogWrite.Close()
			Exit Sub
		Catch e As Exception
			oLogWrite.WriteLine(e.Message)
			oLogWrite.Flush()
			oLogWrite.Close()
			Exit Sub
		Finally
			If oConv.Started Then
				oConv.Stop()
			End If
			FileClose(1)
		End Try
	End Sub
	
	''' <summary>
	''' Reads the Dimensions section: a pair of styles for each dimension type, then leader, scale,
	''' undershoot, overshoot and thousands settings. Arc-length styles are added when verNumber is
	''' above 8.
	''' </summary>
	Public Sub ReadDimensions()
		
		Dim sTemp, sString As String
		Dim oConv As Conversation
		Dim oLogWrite As System.IO.StreamWriter
		
		oLogWrite = System.IO.File.AppendText(LogFile)
		sTemp = ""
		oConv = New Conversation
		
		Try
			FileOpen(1, PrefsFile, OpenMode.Input)
			While Not EOF(1)
				sString = LineInput(1)
				If sString = "[Dimensions]" Then
					Input(1, sTemp)
					
					Input(1, PrefDimAngleCstyle)
					Input(1, sTemp)
					Input(1, PrefDimAngleLstyle)
					Input(1, sTemp)
					Input(1, PrefDimChainCstyle)
					Input(1, sTemp)
					Input(1, PrefDimChainLstyle)
					Input(1, sTemp)
					Input(1, PrefDimDatumCstyle)
					Input(1, sTemp)
					Input(1, PrefDimDatumLstyle)
					Input(1, sTemp)
					Input(1, PrefDimDistCstyle)
					Input(1, sTemp)
					Input(1, PrefDimDistLstyle)
					Input(1, sTemp)
					Input(1, PrefDimRadiusCstyle)
					Input(1, sTemp)
					Input(1, PrefDimRadiusLstyle)
					Input(1, sTemp)
					Input(1, PrefDimRunCstyle)
					Input(1, sTemp)
					Input(1, PrefDimRunLstyle)
					Input(1, sTemp)
					Input(1, PrefDimFixedLeaders)
					Input(1, sTemp)
					Input(1, PrefDimObjScale)
					Input(1, sTemp)
					Input(1, PrefDimUndershoot)
					Input(1, sTemp)
					Input(1, PrefDimOvershoot)
					Input(1, sTemp)
					Input(1, PrefDimThousands)
					
					' The arc-length style fields exist only in files above version 8. They are
					' read and applied under the same test.
					If verNumber > 8 Then
						Input(1, sTemp)
						Input(1, PrefDimArcLenCstyle)
						Input(1, sTemp)
						Input(1, PrefDimArcLenLstyle)
					End If
					Exit While
				End If
			End While
			oConv.Start()
			Cad.PrefDimAngleCstyle(PrefDimAngleCstyle)
			Cad.PrefDimAngleLstyle(PrefDimAngleLstyle)
			Cad.PrefDimChainCstyle(PrefDimChainCstyle)
			Cad.PrefDimChainLstyle(PrefDimChainLstyle)
			Cad.PrefDimDatumCstyle(PrefDimDatumCstyle)
			Cad.PrefDimDatumLstyle(PrefDimDatumLstyle)
			Cad.PrefDimDistCstyle(PrefDimDistCstyle)
			Cad.PrefDimDistLstyle(PrefDimDistLstyle)
			Cad.PrefDimRadiusCstyle(PrefDimRadiusCstyle)
			Cad.PrefDimRadiusLstyle(PrefDimRadiusLstyle)
			Cad.PrefDimRunCstyle(PrefDimRunCstyle)
			Cad.PrefDimRunLstyle(PrefDimRunLstyle)
			Cad.PrefDimFixedLeaders(PrefDimFixedLeaders)
			Cad.PrefDimObjScale(PrefDimObjScale)
			Cad.PrefDimUndershoot(PrefDimUndershoot)
			Cad.PrefDimOvershoot(PrefDimOvershoot)
			Cad.PrefDimThousands(PrefDimThousands)
			If verNumber > 8 Then
				Cad.PrefDimArcLenCstyle(PrefDimArcLenCstyle)
				Cad.PrefDimArcLenLstyle(PrefDimArcLenLstyle)
			End If
			Cad.Echo("Dimension Preferences loaded")
			oLogWrite.WriteLine("Dimension Preferences loaded")
			oLogWrite.Flush()
			oLogWrite.Close()
			Exit Sub
		Catch e As Exception
			oLogWrite.WriteLine(e.Message)
			oLogWrite.Flush()
			oLogWrite.Close()
			Exit Sub
		Finally
			If oConv.Started Then
				oConv.Stop()
			End If
			FileClose(1)
		End Try
	End Sub
	
	''' <summary>
	''' Replaces the session's template list with the list saved in the Multi User section, then
	''' sets the project default. The saved list begins with a count, followed by that many name and
	''' file pairs.
	''' </summary>
	Public Sub ReadMultiUser()
		
		Dim Num_Of_Templates, Template_Int, Item_Int As Integer
		Dim sTemp, sString As String
		Dim oConv As Conversation
		Dim oLogWrite As System.IO.StreamWriter
		Dim Old_Template_Names() As String
		Dim Old_Template_Files() As String
		Dim Success As Boolean
		
		oLogWrite = System.IO.File.AppendText(LogFile)
		sTemp = ""
		oConv = New Conversation
		
		
		Try
			FileOpen(1, PrefsFile, OpenMode.Input)
			While Not EOF(1)
				sString = LineInput(1)
				If sString = "[Multi User]" Then
					Input(1, sTemp)
					
					' The count decides how many name and file pairs follow. A count of zero reads
					' none of them and later leaves the session with no templates.
					Input(1, Num_Of_Templates)
					
					' Both arrays are grown to hold the count, and entries are stored from index
					' 1, so index 0 is never filled here.
					ReDim Preserve PrefTemplateName(Num_Of_Templates)
					ReDim Preserve PrefTemplateFile(Num_Of_Templates)
					For Template_Int = 1 To Num_Of_Templates
						Input(1, sTemp)
						Input(1, PrefTemplateName(Template_Int))
						Input(1, PrefTemplateFile(Template_Int))
					Next Template_Int
					Input(1, sTemp)
					Input(1, PrefProjectDefault)
					Exit While
				End If
			End While
			oConv.Start()
			
			
			' Read in the existing templates list and remove them all.
			
			Item_Int = 1
			' Names are gathered fully before any removal, so the first and next enumeration runs
			' over an unchanged list.
			ReDim Preserve Old_Template_Names(1)
			ReDim Preserve Old_Template_Files(1)
			Success = Cad.GetPrefFirstTemplate(Old_Template_Names(1), Old_Template_Files(1))
			' Each pass grows the arrays by one slot before asking for the next template, so the
			' last slot always belongs to the call that returned False.
			While Success
				Item_Int = Item_Int + 1
				ReDim Preserve Old_Template_Names(Item_Int)
				ReDim Preserve Old_Template_Files(Item_Int)
				Success = Cad.GetPrefNextTemplate(Old_Template_Names(Item_Int), Old_Template_Files(Item_Int))
			End While
			' Drops the slot filled by the failed call. With two templates, Item_Int goes 1, 2, 3
			' and ends at 2. With none, it goes from 1 to 0 and nothing is removed.
			Item_Int = Item_Int - 1
			
			For Template_Int = 1 To Item_Int
				Cad.PrefRemoveTemplate(Old_Template_Names(Template_Int))
			Next Template_Int
			
			' Add every template listed in the preferences file.
			
			For Template_Int = 1 To Num_Of_Templates
				' Adds every saved pair in file order after all the old entries are removed, so
				' the final list matches the file.
				Cad.PrefAddTemplate(PrefTemplateName(Template_Int), PrefTemplateFile(Template_Int))
			Next Template_Int
			
			Cad.PrefProjectDefault(PrefProjectDefault)
			Cad.Echo("Multi User Preferences loaded")
			oLogWrite.WriteLine("Multi User Preferences loaded")
			oLogWrite.Flush()
			oLogWrite.Close()
			Exit Sub
		Catch e As Exception
			oLogWrite.WriteLine(e.Message)
			oLogWrite.Flush()
			oLogWrite.Close()
			Exit Sub
		Finally
			If oConv.Started Then
				oConv.Stop()
			End If
			FileClose(1)
		End Try
	End Sub
	
	''' <summary>
	''' Reads the Nudge Values section and applies move, mode, percent, swing and zoom values. It
	''' may create a document and close it again so that the move values can be set.
	''' </summary>
	Public Sub ReadNudgeValues()
		
		Dim sTemp, sString As String
		Dim oConv As Conversation
		Dim oLogWrite As System.IO.StreamWriter
		Dim blnOpenedFile As Boolean
		
		oLogWrite = System.IO.File.AppendText(LogFile)
		sTemp = ""
		oConv = New Conversation
		
		Try
			FileOpen(1, PrefsFile, OpenMode.Input)
			While Not EOF(1)
				sString = LineInput(1)
				If sString = "[Nudge Values]" Then
					Input(1, sTemp)
					
					' The move, swing, percent and zoom settings each have two values under a
					' single label, so two Input calls follow one label read.
					Input(1, PrefNudgeBy1)
					Input(1, PrefNudgeBy2)
					Input(1, sTemp)
					Input(1, PrefNudgeMode)
					Input(1, sTemp)
					Input(1, PrefNudgeSwing1)
					Input(1, PrefNudgeSwing2)
					Input(1, sTemp)
					Input(1, PrefNudgePercent1)
					Input(1, PrefNudgePercent2)
					Input(1, sTemp)
					Input(1, PrefNudgeZoom1)
					Input(1, PrefNudgeZoom2)
					Exit While
				End If
			End While
			oConv.Start()
			
			Try
				' If this call needs a document, a MAN file is created and the call is
				' retried. Any other ApiException from this call is ignored, and the
				' remaining nudge settings are still applied.
				Cad.PrefNudgeMoveBy(PrefNudgeBy1, PrefNudgeBy2)
			Catch oErr As ApiException
				If oErr.ErrorOccurred(AppErrorType.MGDS, AppError.RequiresDocument) Then
					Cad.CreateMANFile()
					' Marks that this routine opened the document, so only a document it created
					' is closed below.
					blnOpenedFile = True
					Cad.PrefNudgeMoveBy(PrefNudgeBy1, PrefNudgeBy2)
				End If
			End Try
			
			Cad.PrefNudgeMoveMode(PrefNudgeMode)
			Cad.PrefNudgeMovePercent(PrefNudgePercent1, PrefNudgePercent2)
			Cad.PrefNudgeSwing(PrefNudgeSwing1, PrefNudgeSwing2)
			Cad.PrefNudgeZoom(PrefNudgeZoom1, PrefNudgeZoom2)
			
			' The MAN file created above is closed with Save.RequestSave only after all the nudge
			' settings have been applied.
			If blnOpenedFile Then
				Cad.CloseFile(Save.RequestSave)
				blnOpenedFile = False
			End If
			
			Cad.Echo("Nudge Preferences loaded")
			oLogWrite.WriteLine("Nudge Preferences loaded")
			oLogWrite.Flush()
			oLogWrite.Close()
			Exit Sub
		Catch e As Exception
			oLogWrite.WriteLine(e.Message)
			oLogWrite.Flush()
			oLogWrite.Close()
			Exit Sub
		Finally
			If oConv.Started Then
				oConv.Stop()
			End If
			FileClose(1)
		End Try
	End Sub
	
	Public Sub ReadRenderer()
		
		Dim sTemp, sString As String
		Dim oConv As Conversation
		Dim oLogWrite As System.IO.StreamWriter
		
		oLogWrite = System.IO.File.AppendText(LogFile)
		sTemp = ""
		oConv = New Conversation
		
		Try
			FileOpen(1, PrefsFile, OpenMode.Input)
			While Not EOF(1)
				sString = LineInput(1)
				If sString = "[Renderer]" Then
					Input(1, sTemp)
					Input(1, PrefDefLight)
					Input(1, sTemp)
					Input(1, PrefImagesDir)
					Input(1, sTemp)
					Input(1, PrefRenderConversion)
					Input(1, sTemp)
					Input(1, PrefRenderImageSize)
					Input(1, PrefRenderImageAspect)
					Input(1, PrefRenderImageWidth)
					Input(1, PrefRenderImageHeight)
					Input(1, sTemp)
					Input(1, PrefRenderQuality)
					Input(1, sTemp)
					Input(1, PrefRenderOrient)
					Exit While
				End If
			End While
			oConv.Start()
			Cad.PrefImagesDir(PrefImagesDir)
			Cad.PrefRenderConversion(PrefRenderConversion)
			Cad.PrefRenderImageSize(PrefRenderImageSize, PrefRenderImageAspect, PrefRenderImageWidth, PrefRenderImageHeight)
			Cad.RenderQuality(PrefRenderQuality)
			Cad.RenderOrientation(PrefRenderOrient)
			Cad.Echo("Renderer Preferences loaded")
			oLogWrite.WriteLine("Renderer Preferences loaded")
			oLogWrite.Flush()
			oLogWrite.Close()
			Exit Sub
		Catch e As Exception
			oLogWrite.WriteLine(e.Message)
			oLogWrite.Flush()
			oLogWrite.Close()
			Exit Sub
		Finally
			If oConv.Started Then
				oConv.Stop()
			End If
			FileClose(1)
		End Try
	End Sub
	
	''' <summary>
	''' Reads the View Controls section: the orientation value, then one row of four visibility
	''' flags per control. Each control is reset to no visibility and then given the combined flags.
	''' </summary>
	Public Sub ReadViewControls()
		
		Dim lInd As PrefViewControl
		Dim sTemp, sString As String
		Dim oConv As Conversation
		Dim oLogWrite As System.IO.StreamWriter
		
		oLogWrite = System.IO.File.AppendText(LogFile)
		sTemp = ""
		oConv = New Conversation
		
		Try
			FileOpen(1, PrefsFile, OpenMode.Input)
			While Not EOF(1)
				sString = LineInput(1)
				If sString = "[View Controls]" Then
					Input(1, sTemp)
					Input(1, PrefViewCOrient)
					
					' The conversation starts here, inside the section block, because all Cad
					' calls for this section happen within it.
					oConv.Start()
					Cad.PrefViewCOrient(PrefViewCOrient)
					
					Dim lCtrlN As Integer
					lCtrlN = 1
					' Only one control row is read unless the file's version is above 9, in which
					' case rows up to 45 are read. The file must hold that many rows, otherwise Input
					' reaches EOF and the outer Catch ends the section.
					If verNumber > 9 Then
						lCtrlN = 45
					End If
					' lInd is a PrefViewControl value, so the loop counts from
					' MenuControl_StandardView up to lCtrlN as enum values.
					For lInd = MenuControl_StandardView To lCtrlN
						Input(1, sTemp)
						' ViewButton(1) to ViewButton(4) are flags for 2D window, 3D window, 2D
						' navigator and 3D navigator, and a value of 1 means visible.
						Input(1, ViewButton(1))
						Input(1, ViewButton(2))
						Input(1, ViewButton(3))
						Input(1, ViewButton(4))
						Dim vis As ButtonVis
						' Each flag is added at most once. For example, row values 1,0,1,0 give
						' ButtonVis_Wnd2D + ButtonVis_Nav2D.
						vis = ButtonVis_None
						' Errors from Cad for one control are swallowed, so the remaining rows are
						' still read and the file position stays in step.
						Try
							Cad.PrefViewControl(lInd, ButtonVis_None)
							If ViewButton(1) = 1 Then
								vis = ButtonVis_Wnd2D
							End If
							If ViewButton(2) = 1 Then
								vis = vis + ButtonVis_Wnd3D
							End If
							If ViewButton(3) = 1 Then
								vis = vis + ButtonVis_Nav2D
							End If
							If ViewButton(4) = 1 Then
								vis = vis + ButtonVis_Nav3D
							End If
							Cad.PrefViewControl(lInd, vis)
						Catch oErr As Exception
						End Try
					Next lInd
					Exit While
				End If
			End While
			Cad.Echo("View Control Preferences loaded")
			oLogWrite.WriteLine("View Control Preferences loaded")
			oLogWrite.Flush()
			oLogWrite.Close()
			Exit Sub
		Catch e As Exception
			oLogWrite.WriteLine(e.Message)
			oLogWrite.Flush()
			oLogWrite.Close()
			Exit Sub
		Finally
			If oConv.Started Then
				oConv.Stop()
			End If
			FileClose(1)
		End Try
	End Sub
	
	''' <summary>
	''' Reads seven on or off values from the Window Status section and folds them into one
	''' OptWindow value, which is applied with a single Cad call.
	''' </summary>
	Public Sub ReadWindowStatus()
		
		Dim lInd As Integer
		Dim sTemp, sString As String
		Dim vStatus As OptWindow
		Dim lValues(7) As Integer
		Dim oConv As Conversation
		Dim oLogWrite As System.IO.StreamWriter
		
		oLogWrite = System.IO.File.AppendText(LogFile)
		sTemp = ""
		oConv = New Conversation
		
		Try
			FileOpen(1, PrefsFile, OpenMode.Input)
			While Not EOF(1)
				sString = LineInput(1)
				If sString = "[Window Status]" Then
					' Index 0 of lValues is never used. Each of the seven values is preceded by a
					' label field.
					For lInd = 1 To 7
						Input(1, sTemp)
						Input(1, lValues(lInd))
					Next lInd
					' For example, values 1,1,0,0,0,1,0 give Query + Dialog + Organizer.
					vStatus = 0
					If lValues(1) = 1 Then vStatus = OptWindow.Query
					If lValues(2) = 1 Then vStatus = vStatus + OptWindow.Dialog
					If lValues(3) = 1 Then vStatus = vStatus + OptWindow.ToolBar
					If lValues(4) = 1 Then vStatus = vStatus + OptWindow.ViewParam
					If lValues(5) = 1 Then vStatus = vStatus + OptWindow.Navigate
					If lValues(6) = 1 Then vStatus = vStatus + OptWindow.Organizer
					If lValues(7) = 1 Then vStatus = vStatus + OptWindow.MiniWindowEditor
					Exit While
				End If
			End While
			' If the section is absent, vStatus keeps its default of zero and that value is what
			' gets applied.
			oConv.Start()
			Cad.OptWindowStatus(vStatus)
			Cad.Echo("Window Status Preferences loaded")
			oLogWrite.WriteLine("Window Status Preferences loaded")
			oLogWrite.Flush()
			oLogWrite.Close()
			Exit Sub
		Catch e As Exception
			oLogWrite.WriteLine(e.Message)
			oLogWrite.Flush()
			oLogWrite.Close()
			Exit Sub
		Finally
			If oConv.Started Then
				oConv.Stop()
			End If
			FileClose(1)
		End Try
	End Sub
	
	
End Module

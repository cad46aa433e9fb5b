' Exports and imports a CAD application's per-user registry settings (preferences and set names,
' toolbars, shortcut keys) to and from .reg files in the program folder, and writes a progress log
' beside them. Form1_Load lists the installed product keys in Combo1, and Combo1_TextChanged turns
' the selection into the shared sVersion and sProduct. btn_run_Click runs each ticked section in a
' fixed order. Exports call one of four helpers, which dump a key with regedit /E into a temporary
' file and append filtered lines to the section's RegFile. Imports go through ImportNode, which
' can rewrite a file for another product or version first, then loads it with regedit. RegFile,
' TempReg, logFile, reStart, ignoreDiff and modifyFile are shared state that these methods read
' and set in turn.
Imports System.IO
Imports Dravarel.MGDS
Imports Microsoft.Win32

Public Class Form1

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	''' <summary>
	''' End stops the process at once, without the usual form closing events.
	''' </summary>
	Private Sub btn_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_exit.Click
		End
	End Sub
	''' <summary>
	''' Runs the ticked sections in order: preferences, then toolbars, then shortcuts. Each section
	''' sets RegFile before calling a helper, because the export helpers append to RegFile and
	''' ImportNode reads the file it is given.
	''' </summary>
	Private Sub btn_run_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_run.Click
		Dim oConv As New Conversation
		Dim MSKey As String
		Dim rtn As MsgBoxResult
		appPath = System.Windows.Forms.Application.StartupPath & "\"
		logFile = appPath & "Environ.log"
		Dim objLogFile As System.IO.StreamWriter
		' CreateText truncates the log, so each run starts a new log that the later AppendText
		' calls add to.
		objLogFile = System.IO.File.CreateText(logFile)
		objLogFile.WriteLine(Today & " " & TimeOfDay)
		objLogFile.Flush()
		objLogFile.Close()
		If ChkPrefs.CheckState = CheckState.Checked Then
			'============= Preferences ==================
			RegFile = appPath & "Setname.reg"
			PrefsFile = appPath & "SetupWS.inf"
			Try
				If Opt_get.Checked Then
					'======== Copy preferences from existing session =========
					objLogFile = System.IO.File.AppendText(logFile)
					objLogFile.WriteLine("Exporting Preferences")
					objLogFile.Flush()
					objLogFile.Close()
					oConv.Start()
					' Exit Try abandons only the preferences section. The toolbar and shortcut
					' sections below still run.
					If oConv.Started = False Then
						StatusBarPanel1.Text = "Status: No conversation. Preferences not exported"
						Exit Try
					End If
					oConv.Stop()
					StatusBarPanel1.Text = "Status: Exporting Preferences"
					Call mExportPrefs.ExportPrefs()
					StatusBarPanel1.Text = "Status: Preferences Exported"
					'========= Get Setname info from the registry ===========
					Dim objRegFile As System.IO.StreamWriter
					' The export filters drop the header line of regedit's own dump, so the
					' combined file gets a single REGEDIT4 header here, written before any helper
					' appends to it.
					objRegFile = System.IO.File.CreateText(RegFile)
					objRegFile.WriteLine("REGEDIT4")
					objRegFile.Flush()
					objRegFile.Close()
					TempReg = appPath & "stmp.reg"
					' The SharedSettings key sits under the version only, with no product name,
					' e.g. ...\8.0\SharedSettings.
					Call ExportNames("HKEY_CURRENT_USER\Software\Dravarel\MicroGDS\" & sVersion & "\SharedSettings", TempReg)
					StatusBarPanel1.Text = "Status: SetName values saved to file"
					Kill(TempReg)
				Else
					objLogFile = System.IO.File.AppendText(logFile)
					objLogFile.WriteLine("Importing Preferences")
					objLogFile.Flush()
					objLogFile.Close()
					oConv.Start()
					If oConv.Started = False Then
						StatusBarPanel1.Text = "Status: No conversation. Preferences not imported"
						Exit Try
					End If
					oConv.Stop()
					StatusBarPanel1.Text = "Status: Importing Preferences"
					Call mImportPrefs.ImportPrefs()
					' SavePreferences is called inside its own Start/Stop pair, because the
					' conversation was stopped before ImportPrefs.
					oConv.Start()
					Cad.SavePreferences()
					oConv.Stop()
					StatusBarPanel1.Text = "Status: Importing Set Name values"
					Call ImportNode(RegFile)
					StatusBarPanel1.Text = "Status: SetName values saved to the registry"
				End If
			Catch sysError As ApiException
				objLogFile = System.IO.File.AppendText(logFile)
				objLogFile.WriteLine(sysError.Message)
				objLogFile.Flush()
				objLogFile.Close()
				StatusBarPanel1.Text = "Status: Error occured"
			Finally
			End Try
		End If
		'============== Toolbars =====================
		If ChkTBars.CheckState = CheckState.Checked Then
			RegFile = appPath & "Toolbars.reg"
			If Opt_tbget.Checked Then
				objLogFile = System.IO.File.AppendText(logFile)
				objLogFile.WriteLine("Exporting Toolbars")
				objLogFile.Flush()
				objLogFile.Close()
				StatusBarPanel1.Text = "Status: Writing toolbar registry entries to file"
				Dim objRegFile As System.IO.StreamWriter
				objRegFile = System.IO.File.CreateText(RegFile)
				objRegFile.WriteLine("REGEDIT4")
				objRegFile.Flush()
				objRegFile.Close()
				'============= export each Tbars registry entry ================
				TempReg = appPath & "Tbars.reg"
				MSKey = "Software\Dravarel\MicroGDS\" & sProduct & " " & sVersion
				Dim subKey As RegistryKey = Registry.CurrentUser.OpenSubKey(MSKey, False)
				Dim subName, subN As String
				' The branch order matters, because a subkey name can match more than one test. A
				' name containing Toolbar is exported as-is, while the later branches export fixed
				' key names whatever the exact subkey is called. Each helper call overwrites
				' TempReg with a new regedit dump.
				For Each subN In subKey.GetSubKeyNames()
					subName = subN
					If InStr(1, subName, "Toolbar", CompareMethod.Text) Then
						Call ExportTbars("HKEY_CURRENT_USER\Software\Dravarel\MicroGDS\" & sProduct & " " & sVersion & "\" & subName, TempReg)
					ElseIf InStr(1, subName, "UserBarIDs", CompareMethod.Text) Then
						Call ExportTbars("HKEY_CURRENT_USER\Software\Dravarel\MicroGDS\" & sProduct & " " & sVersion & "\UserBarIDs", TempReg)
					ElseIf InStr(1, subName, "ButtonInfo", CompareMethod.Text) Then
						Call ExportTbars("HKEY_CURRENT_USER\Software\Dravarel\MicroGDS\" & sProduct & " " & sVersion & "\ButtonInfo", TempReg)
					ElseIf InStr(1, subName, "FlyoutIDs", CompareMethod.Text) Then
						Call ExportTbars("HKEY_CURRENT_USER\Software\Dravarel\MicroGDS\" & sProduct & " " & sVersion & "\FlyoutIDs", TempReg)
					ElseIf InStr(1, subName, "Settings", CompareMethod.Text) Then
						Call ExportButtonSize("HKEY_CURRENT_USER\Software\Dravarel\MicroGDS\" & sProduct & " " & sVersion & "\Settings", TempReg)
					ElseIf InStr(1, subName, "en") = 1 Then
						Call ExportTbars("HKEY_CURRENT_USER\Software\Dravarel\MicroGDS\" & sProduct & " " & sVersion & "\en\TB", TempReg)
					End If
				Next
				subKey.Close()
				Kill(TempReg)
				StatusBarPanel1.Text = "Status: Toolbar values written to file"
			Else
				objLogFile = System.IO.File.AppendText(logFile)
				objLogFile.WriteLine("Importing Toolbars")
				objLogFile.Flush()
				objLogFile.Close()
				StatusBarPanel1.Text = "Status: Importing Toolbar settings into the registry"
				Call ImportNode(RegFile)
				StatusBarPanel1.Text = "Status: Toolbar settings saved to the registry"
			End If
		End If
		'=========== Shortcuts ==================
		If ChkShorts.CheckState = CheckState.Checked Then
			RegFile = appPath & "Shortcut.reg"
			If Opt_shget.Checked Then
				objLogFile = System.IO.File.AppendText(logFile)
				objLogFile.WriteLine("Exporting Shortcut keys")
				objLogFile.Flush()
				objLogFile.Close()
				Dim objRegFile As System.IO.StreamWriter
				objRegFile = System.IO.File.CreateText(RegFile)
				objRegFile.WriteLine("REGEDIT4")
				objRegFile.Flush()
				objRegFile.Close()
				TempReg = appPath & "Shared.reg"
				Call ExportAccel("HKEY_CURRENT_USER\Software\Dravarel\MicroGDS\" & sVersion & "\SharedSettings", TempReg)
				' ExportAccel returns early when regedit produced no file, so the temporary file
				' may not exist here.
				If File.Exists(TempReg) Then Kill(TempReg)
				StatusBarPanel1.Text = "Status: Finished exporting"
			Else
				objLogFile = System.IO.File.AppendText(logFile)
				objLogFile.WriteLine("Importing Shortcut keys")
				objLogFile.Flush()
				objLogFile.Close()
				StatusBarPanel1.Text = "Status: Importing Shortcut settings into the registry"
				Call ImportNode(RegFile)
				StatusBarPanel1.Text = "Status: Finished importing"
			End If
		End If
		' reStart is set by ImportNode after any import. And (not AndAlso) means GetSessionCount
		' is called even when reStart is False.
		If Cad.GetSessionCount > 0 And reStart Then
			rtn = MsgBox("MicroGDS needs to be re started for the" & vbCrLf & "new registry settings to take effect" & vbCrLf & "Do you wish to close the current session?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Nothing)
			If rtn = MsgBoxResult.Yes Then
				oConv.Start()
				If oConv.Started Then
					' Exit is asked to request a save, so the user may still save over the
					' registry values just written.
					Cad.Exit(Save.RequestSave, Save.RequestSave)
				End If
			Else
				rtn = MsgBox("When you close MicroGDS you will need to do so" & vbCrLf & "without saving the settings." & vbCrLf & "Otherwise the new registry settings may be overwritten.", MsgBoxStyle.Exclamation, Nothing)
			End If
		End If
		StatusBarPanel1.Text = "Status: Finished"
	End Sub
	''' <summary>
	''' Copies key headers and values whose names begin with Toolbar (e.g. "ToolbarButtonSize") from
	''' the Settings key into RegFile. Values are matched from the second character, which skips the
	''' opening quote.
	''' </summary>
	Private Sub ExportButtonSize(ByVal sKeyPath As String, ByVal sOutFile As String)
		Dim RegEdit As String
		Dim objFile As StreamReader
		Dim objNewFile As StreamWriter
		Dim objLogFile As StreamWriter
		Dim nextLine As String
		objLogFile = System.IO.File.AppendText(logFile)
		RegEdit = "regedit /E " & Chr(34) & sOutFile & Chr(34) & " " & Chr(34) & sKeyPath & Chr(34)
		' Wait is True, so the dump file is complete before it is opened on the next line.
		Shell(RegEdit, AppWinStyle.Hide, True)
		objFile = System.IO.File.OpenText(sOutFile)
		objNewFile = System.IO.File.AppendText(RegFile)
		Try
			Do While objFile.Peek() >= 0
				nextLine = objFile.ReadLine()
				Console.WriteLine(nextLine)
				If Mid(nextLine, 1, 1) = "[" Then
					objNewFile.WriteLine(nextLine)
				ElseIf Mid(nextLine, 2, 7) = "Toolbar" Then
					objNewFile.WriteLine(nextLine)
					' A value line ending in a backslash continues on the next line. Lines are
					' copied through until one without a trailing backslash, so long hex values
					' stay whole.
					Do Until Strings.Right(nextLine, 1) <> "\" 'continuation line found
						nextLine = objFile.ReadLine
						objNewFile.WriteLine(nextLine)
					Loop
				End If
			Loop
			objLogFile.WriteLine("ToolbarButtonSize values exported")
			objLogFile.Flush()
			objLogFile.Close()
		Catch sysError As Exception
			MsgBox(sysError.Message, MsgBoxStyle.Exclamation)
			StatusBarPanel1.Text = "Status: Visual Studio.net Error"
			objLogFile.WriteLine(sysError.Message)
			objLogFile.Flush()
			objLogFile.Close()
		Finally
			objNewFile.Flush()
			objNewFile.Close()
			objFile.Close()
		End Try
	End Sub
	''' <summary>
	''' Copies every key header and every named value line (those starting with a double quote) from
	''' the dumped key into RegFile. Other lines, such as regedit's header, blank lines and @=
	''' default values, are dropped.
	''' </summary>
	Private Sub ExportTbars(ByVal sKeyPath As String, ByVal sOutFile As String)
		Dim RegEdit As String
		Dim objFile As StreamReader
		Dim objNewFile As StreamWriter
		Dim objLogFile As StreamWriter
		Dim nextLine As Object
		objLogFile = System.IO.File.AppendText(logFile)
		RegEdit = "regedit /E " & Chr(34) & sOutFile & Chr(34) & " " & Chr(34) & sKeyPath & Chr(34)
		Shell(RegEdit, AppWinStyle.Hide, True)
		objFile = System.IO.File.OpenText(sOutFile)
		objNewFile = System.IO.File.AppendText(RegFile)
		Try
			Do While objFile.Peek() >= 0
				nextLine = objFile.ReadLine()
				Console.WriteLine(nextLine)
				If Mid(nextLine, 1, 1) = "[" Then
					objNewFile.WriteLine(nextLine)
				ElseIf Mid(nextLine, 1, 1) = Chr(34) Then
					objNewFile.WriteLine(nextLine)
					Do Until Strings.Right(nextLine, 1) <> "\" 'continuation line found
						nextLine = objFile.ReadLine
						objNewFile.WriteLine(nextLine)
					Loop
				End If
			Loop
			objLogFile.WriteLine("Toolbars exported")
			objLogFile.Flush()
			objLogFile.Close()
		Catch sysError As Exception
			MsgBox(sysError.Message, MsgBoxStyle.Exclamation)
			StatusBarPanel1.Text = "Status: Visual Studio.net Error"
			objLogFile.WriteLine(sysError.Message)
			objLogFile.Flush()
			objLogFile.Close()
		Finally
			objNewFile.Flush()
			objNewFile.Close()
			objFile.Close()
		End Try
	End Sub
	''' <summary>
	''' Same dump-and-filter scheme, keeping only values whose names begin with NAME, i.e. the
	''' set-name entries under SharedSettings.
	''' </summary>
	Private Sub ExportNames(ByRef sKeyPath As String, ByRef sOutFile As String)
		Dim RegEdit As String
		Dim objFile As StreamReader
		Dim objNewFile As StreamWriter
		Dim objLogFile As StreamWriter
		Dim nextLine As String
		objLogFile = System.IO.File.AppendText(logFile)
		RegEdit = "regedit /E " & Chr(34) & sOutFile & Chr(34) & " " & Chr(34) & sKeyPath & Chr(34)
		Shell(RegEdit, AppWinStyle.Hide, True)
		objFile = System.IO.File.OpenText(sOutFile)
		objNewFile = System.IO.File.AppendText(RegFile)
		Try
			Do While objFile.Peek() >= 0
				nextLine = objFile.ReadLine()
				Console.WriteLine(nextLine)
				If Mid(nextLine, 1, 1) = "[" Then
					objNewFile.WriteLine(nextLine)
				ElseIf Mid(nextLine, 2, 4) = "NAME" Then
					objNewFile.WriteLine(nextLine)
					Do Until Strings.Right(nextLine, 1) <> "\" 'continuation line found
						nextLine = objFile.ReadLine
						objNewFile.WriteLine(nextLine)
					Loop
				End If
			Loop
			objLogFile.WriteLine("Setnames exported")
			objLogFile.Flush()
			objLogFile.Close()
		Catch sysError As Exception
			MsgBox(sysError.Message, MsgBoxStyle.Exclamation)
			StatusBarPanel1.Text = "Status: Visual Studio.net Error"
			objLogFile.WriteLine(sysError.Message)
			objLogFile.Flush()
			objLogFile.Close()
		Finally
			objNewFile.Flush()
			objNewFile.Close()
			objFile.Close()
		End Try
	End Sub
	''' <summary>
	''' Same scheme for values whose names begin with Acc. Failure to open either file is caught
	''' separately, logged, and ends the method, so a missing dump is not fatal.
	''' </summary>
	Private Sub ExportAccel(ByVal sKeyPath As String, ByVal sOutFile As String)
		Dim RegEdit As String
		Dim objFile As StreamReader
		Dim objNewFile As StreamWriter
		Dim objLogFile As StreamWriter
		Dim nextLine As String
		objLogFile = System.IO.File.AppendText(logFile)
		RegEdit = "regedit /E " & Chr(34) & sOutFile & Chr(34) & " " & Chr(34) & sKeyPath & Chr(34)
		Shell(RegEdit, AppWinStyle.Hide, True)
		Try
			objFile = System.IO.File.OpenText(sOutFile)
			objNewFile = System.IO.File.AppendText(RegFile)
		Catch sysError As FileNotFoundException
			MsgBox(sysError.Message, MsgBoxStyle.Exclamation)
			StatusBarPanel1.Text = "Status: Visual Studio.net Error"
			objLogFile.WriteLine(sysError.Message)
			objLogFile.Flush()
			objLogFile.Close()
			Exit Sub
		End Try
		Try
			Do While objFile.Peek() >= 0
				nextLine = objFile.ReadLine()
				Console.WriteLine(nextLine)
				If Mid(nextLine, 1, 1) = "[" Then
					objNewFile.WriteLine(nextLine)
				ElseIf Mid(nextLine, 2, 3) = "Acc" Then
					objNewFile.WriteLine(nextLine)
					Do Until Strings.Right(nextLine, 1) <> "\" 'continuation line found
						nextLine = objFile.ReadLine
						objNewFile.WriteLine(nextLine)
					Loop
				End If
			Loop
			objLogFile.WriteLine("Shortcut keys exported")
			objLogFile.Flush()
			objLogFile.Close()
		Catch sysError As Exception
			MsgBox(sysError.Message, MsgBoxStyle.Exclamation)
			StatusBarPanel1.Text = "Status: Visual Studio.net Error"
			objLogFile.WriteLine(sysError.Message)
			objLogFile.Flush()
			objLogFile.Close()
		Finally
			objNewFile.Flush()
			objNewFile.Close()
			objFile.Close()
		End Try
	End Sub
	''' <summary>
	''' Imports a saved .reg file into the registry. Before that, it checks whether the file's key
	''' headers match the selected Combo1 product or version. On a mismatch it may write an adjusted
	''' "Copy of" file and import that instead. ignoreDiff and modifyFile keep the user's answers
	''' between calls, so later files in the same run follow the first choice.
	''' </summary>
	Private Sub ImportNode(ByVal sInFile As String)
		Dim rtn As MsgBoxResult
		Dim i As Long
		Dim istr As String
		Dim objFileOut As StreamWriter
		Dim nextLine As String
		Dim objFile As StreamReader
		Dim prompt As String
		Dim KeyPath As String
		Dim Product As String
		Dim FilePath As String
		Dim objReg As RegistryKey
		Dim objLogFile As StreamWriter
		objFile = System.IO.File.OpenText(sInFile)
		objLogFile = System.IO.File.AppendText(logFile)
		nextLine = "Importing " & sInFile
		objLogFile.WriteLine(nextLine)
		objLogFile.Flush()
		objLogFile.Close()
		' Only header lines are examined. The scan stops at the first header that matches the
		' selection, or after a rewrite.
		Do While objFile.Peek() >= 0
			nextLine = objFile.ReadLine()
			If Mid(nextLine, 1, 1) = "[" Then
				' A header naming the selected product, e.g. Combo1.Text "Pro 8.0" found in
				' "...\Pro 8.0\Toolbar1]", means the file already fits, and it is imported
				' unchanged.
				If InStr(47, nextLine, Combo1.Text, CompareMethod.Text) Then 'correct section
					Exit Do
				End If
				' Header lines share the 46-character prefix
				' "[HKEY_CURRENT_USER\Software\Dravarel\MicroGDS\", so position 47 starts the
				' product key. Product is the text up to the next backslash, e.g. "MicroGDS Pro
				' 8.0" from "...\MicroGDS\MicroGDS Pro 8.0\Toolbar1]".
				i = InStr(47, nextLine, "\", CompareMethod.Text)
				Product = Mid(nextLine, 47, i - 47)
				' SharedSettings files have only the version in their header, so an equal version
				' counts as a match.
				If Mid(nextLine, 47) = sVersion & "\SharedSettings]" Then
					Exit Do
				End If
				' Answering Yes to import as-is leaves ignoreDiff False, so the next mismatched
				' header asks again. Answering No switches to the rewrite path below.
				If ignoreDiff = False Then
					prompt = "Import" & vbCrLf & "Data in the saved registry files is for " & Product & "." & vbCrLf & "This differs from your selected Product/Version" & vbCrLf & "Do you wish to import the settings into " & Product & " ?"
					rtn = MsgBox(prompt, MsgBoxStyle.Question + MsgBoxStyle.YesNo, Nothing)
					If rtn = MsgBoxResult.No Then
						ignoreDiff = True
					Else
						ignoreDiff = False
					End If
				End If
				If ignoreDiff Then
					If modifyFile = False Then
						prompt = "Importing " & vbCrLf & sInFile & vbCrLf & "Do you wish to modify this registry file" & vbCrLf & "to suit the selected product/version?"
						rtn = MsgBox(prompt, MsgBoxStyle.Question + MsgBoxStyle.YesNo, Nothing)
					Else
						rtn = MsgBoxResult.Yes
					End If
					' Once the user agrees to modify, modifyFile stays True, so later mismatched
					' files are rewritten without a prompt.
					If rtn = MsgBoxResult.Yes Then
						modifyFile = True
						objFile.Close()
						i = InStrRev(sInFile, "\")
						FilePath = Mid(sInFile, i + 1)
						' E.g. sInFile "C:\app\Shortcut.reg" gives "C:\app\Copy of Shortcut.reg",
						' always in appPath.
						FilePath = appPath & "Copy of " & FilePath
						objFileOut = System.IO.File.CreateText(FilePath)
						' The file is reopened so the rewrite starts from the first line, not from
						' where the scan stopped.
						objFile = System.IO.File.OpenText(sInFile)
						Do While objFile.Peek() >= 0
							nextLine = objFile.ReadLine()
							istr = nextLine
							If Mid(istr, 1, 1) = "[" Then
								i = InStr(47, istr, "\", CompareMethod.Text)
								Product = Mid(istr, 1, 46)
								KeyPath = Mid(istr, i)
								' For toolbars the product segment is replaced by the whole combo
								' text, e.g. "MicroGDS Pro 8.0\Toolbar1]" becomes "MicroGDS Pro
								' 10.0\en\TB\Toolbar1]" when version 9 or later is selected. A
								' Settings header collapses onto the en\TB key itself. A file from version
								' 9 or later has its en\TB taken out of the key path first.
								If InStr(1, sInFile, "Toolbars.reg") > 0 Then
									i = InStr(47, istr, "\", CompareMethod.Text)
									Product = Mid(istr, 1, 46)
									KeyPath = Replace(Mid(istr, i), "\en\TB", "", 1, 1, CompareMethod.Text)
									' sVersion is a string. Comparing it with a number converts it
									' to Double, so "10.0" counts as 10 and not as text before
									' "9".
									If sVersion < 9 Then
										istr = Product & Combo1.Text & KeyPath
									Else
										istr = Product & Combo1.Text & "\en\TB" & KeyPath
										If InStr(1, istr, "Settings") > 0 Then
											istr = Product & Combo1.Text & "\en\TB]"
										End If
									End If
								Else
									' In non-toolbar files only the version segment is swapped,
									' e.g. "...\7.0\SharedSettings]" with sVersion "8.0" becomes
									' "...\8.0\SharedSettings]".
									i = InStr(47, nextLine, "\", CompareMethod.Text)
									Product = Mid(nextLine, 1, 46)
									KeyPath = Mid(nextLine, i)
									istr = Product & sVersion & KeyPath
								End If
							End If
							If InStr(1, sInFile, "Toolbars.reg") > 0 Then
								' From version 8, a "Measure" value is renamed "Query". Mid(istr,
								' 10) keeps everything after the 9 characters of the quoted old
								' name, starting at "=". Continuation lines are copied through,
								' and the fixed byte group ",69,14,00,00" is appended to the last
								' line.
								If Mid(istr, 2, 7) = "Measure" And sVersion >= 8 Then
									KeyPath = Mid(istr, 10)
									istr = Chr(34) & "Query" & Chr(34) & KeyPath
									Do Until Strings.Right(istr, 1) <> "\" 'continuation line found   
										objFileOut.WriteLine(istr)
										nextLine = objFile.ReadLine
										istr = nextLine
									Loop
									istr = istr & ",69,14,00,00"
								End If
								' After a FlyoutIDs header, the next value line is checked. If it
								' holds hex:46 data, version 8 gets the byte group appended to the
								' value's last line, and versions above 8 take it unchanged here.
								If InStr(1, istr, "FlyoutIDs", CompareMethod.Text) > 0 Then
									objFileOut.WriteLine(istr)
									nextLine = objFile.ReadLine()
									If InStr(1, nextLine, "hex:46") > 0 Then
										If sVersion = 8 Then
											Do Until Strings.Right(nextLine, 1) <> "\" 'continuation line found   
												istr = nextLine
												objFileOut.WriteLine(istr)
												nextLine = objFile.ReadLine
											Loop
											istr = nextLine & ",69,14,00,00"
										ElseIf sVersion > 8 Then
											istr = nextLine
										End If
									Else
										istr = nextLine
									End If
								End If
							End If
							' Above version 8, the first ",69,14,00,00" in a hex:46 value is cut
							' out, keeping the comma before it. E.g.
							' "hex:46,...,aa,69,14,00,00,bb" becomes "hex:46,...,aa,bb", since
							' i+13 skips the 12-character group plus that kept comma's position.
							' Lines before the match are written as they are read.
							If InStr(1, nextLine, "hex:46") > 0 AndAlso sVersion > 8 Then
								Do
									i = InStr(nextLine, ",69,14,00,00")
									If i > 0 Then
										Product = Mid(nextLine, 1, i)
										KeyPath = Mid(nextLine, i + 13)
										nextLine = Product & KeyPath
										istr = nextLine
										Exit Do
									End If
									If Strings.Right(nextLine, 1) = "\" Then
										istr = nextLine
										objFileOut.WriteLine(istr)
										nextLine = objFile.ReadLine
									Else
										istr = nextLine
										Exit Do
									End If
								Loop
							End If
							' The same removal for ",f6,13,00,00" in hex:51 values, again only the
							' first occurrence and only above version 8.
							If InStr(1, nextLine, "hex:51") > 0 And sVersion > 8 Then
								Do
									i = InStr(nextLine, ",f6,13,00,00")
									If i > 0 Then
										Product = Mid(nextLine, 1, i)
										KeyPath = Mid(nextLine, i + 13)
										nextLine = Product & KeyPath
										istr = nextLine
										Exit Do
									End If
									If Strings.Right(nextLine, 1) = "\" Then
										istr = nextLine
										objFileOut.WriteLine(istr)
										nextLine = objFile.ReadLine
									Else
										istr = nextLine
										Exit Do
									End If
								Loop
							End If
							' Every input line yields one output line here, changed or not. Lines
							' consumed inside the inner loops were already written there.
							objFileOut.WriteLine(istr)
						Loop
						objFile.Close()
						objFileOut.Flush()
						objFileOut.Close()
						' Switching sInFile makes the rest of the method import the rewritten
						' copy.
						sInFile = FilePath
						Exit Do
					Else
						' Declining the rewrite imports nothing and leaves reStart untouched.
						modifyFile = False
						objFile.Close()
						objLogFile = System.IO.File.AppendText(logFile)
						objLogFile.WriteLine("Import cancelled")
						objLogFile.Flush()
						objLogFile.Close()
						Exit Sub
					End If
				End If
			End If
		Loop
		objFile.Close()
		' The rewritten copy's name still contains Toolbars.reg, so toolbar handling applies to it
		' too.
		If InStr(1, sInFile, "Toolbars.reg") > 0 Then
			If sVersion < 9 Then
				KeyPath = "Software\Dravarel\MicroGDS\" & sProduct & " " & sVersion
			Else
				KeyPath = "Software\Dravarel\MicroGDS\" & sProduct & " " & sVersion & "\en\TB"
			End If
			objReg = Registry.CurrentUser.OpenSubKey(KeyPath, True)
			' Below version 9, a missing product key is created with ToolbarVersion set to 1,
			' since GetValue returns the default 0 on a new key.
			If sVersion < 9 Then
				Dim iTbarVersion As Integer = 0
				If objReg Is Nothing Then
					objReg = Registry.CurrentUser.CreateSubKey(KeyPath)
					iTbarVersion = CInt(objReg.GetValue("ToolbarVersion", 0))
					iTbarVersion = iTbarVersion + 1
					objReg.SetValue("ToolbarVersion", iTbarVersion)
				End If
			End If
			'======= Delete before importing ==============
			Try
				Dim sName, s As String
				For Each s In objReg.GetSubKeyNames()
					sName = s
					If InStr(1, sName, "Toolbar", CompareMethod.Text) Then
						objReg.DeleteSubKey(s)
					ElseIf InStr(1, sName, "UserBarIDs", CompareMethod.Text) Then
						objReg.DeleteSubKey(s)
					ElseIf InStr(1, sName, "ButtonInfo", CompareMethod.Text) Then
						objReg.DeleteSubKey(s)
					ElseIf InStr(1, sName, "FlyoutIDs", CompareMethod.Text) Then
						objReg.DeleteSubKey(s)
					End If
				Next
			Catch
			Finally
				If objReg IsNot Nothing Then objReg.Close()
			End Try
		End If
		' /S suppresses regedit's confirmation, and Wait=True ensures the import finishes before
		' reStart is set.
		Call Shell("regedit /I /S " & Chr(34) & sInFile & Chr(34), AppWinStyle.Hide, True)
		StatusBarPanel1.Text = "Status: Settings imported into the registry"
		reStart = True
		objLogFile = System.IO.File.AppendText(logFile)
		objLogFile.WriteLine(sInFile & " imported to " & sProduct & " " & sVersion)
		objLogFile.Flush()
		objLogFile.Close()
	End Sub
	''' <summary>
	''' Fills Combo1 and, if a CAD session answers, preselects the item for the running product and
	''' version. Any other exception is only reported, and the Finally still sets doEvents, even on
	''' the early Exit Sub.
	''' </summary>
	Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim activeTitle As String = ""
		Dim oConv As New Conversation
		Try
			Dim i As Integer
			Dim sKeypath As String
			Dim sKey As String
			sKeypath = "Software\Dravarel\MicroGDS"
			Dim ProductKey As RegistryKey = Registry.CurrentUser.OpenSubKey(sKeypath, False)
			Dim key, k As String
			' Only names containing the product text are listed, so version-only keys such as the
			' one holding SharedSettings are left out.
			For Each k In ProductKey.GetSubKeyNames()
				key = k
				If InStr(1, key, "MicroGDS", CompareMethod.Text) Then
					Combo1.Items.Add(key)
				End If
			Next
			' Selecting an item raises TextChanged, which sets sVersion and sProduct. With no
			' items this throws, and the general Catch reports it.
			Combo1.SelectedIndex = 0
			ProductKey.Close()
			Try
				oConv.Start()
			Catch sysError As ApiException
			End Try
			' Without a session, preferences cannot be exported or imported, so that section is
			' disabled. Toolbars and shortcuts work from the registry alone.
			If oConv.Started = False Then
				ChkPrefs.CheckState = CheckState.Unchecked
				ChkPrefs.Enabled = False
				Opt_get.Enabled = False
				Opt_set.Enabled = False
				StatusBarPanel1.Text = "Status: No active session"
				Exit Sub
			End If
			Call Cad.GetSystemType(majVer, minVer)
			Call Cad.GetTitle(activeTitle)
			If InStr(activeTitle, "MicroGDS Pro") Then
				sActiveProduct = "MicroGDS Pro"
			ElseIf InStr(activeTitle, "MicroGDS Plus") Then
				sActiveProduct = "MicroGDS Plus"
			ElseIf Mid(activeTitle, 1, 18) = "MicroGDS Compact3D" Then
				sActiveProduct = "MicroGDS Compact3D"
			ElseIf Mid(activeTitle, 1, 16) = "MicroGDS Compact" Then
				sActiveProduct = "MicroGDS Compact"
			End If
			oConv.Stop()
			StatusBarPanel1.Text = "Status:"
			' E.g. majVer 8 and minVer 0 give a name ending in " 8.0", the same form as the Combo1
			' items.
			sActiveProduct = sActiveProduct & " " & majVer & "." & minVer
			sActiveVersion = majVer & "." & minVer
			' Each assignment raises TextChanged, so sVersion and sProduct follow the item tried.
			' With no match, the last item stays selected.
			For i = 0 To Combo1.Items.Count - 1
				Combo1.SelectedIndex = i
				sKey = RTrim(Combo1.SelectedItem.ToString)
				If LCase(sKey) = LCase(sActiveProduct) Then
					StatusBarPanel1.Text = "Status: Active product is " & sActiveProduct
					Exit For
				End If
			Next
		Catch sysError As ApiException
			MsgBox(sysError.Message, MsgBoxStyle.Exclamation)
			StatusBarPanel1.Text = "Status: API Error"
			oConv.Stop()
		Catch sysError As Exception
			MsgBox(sysError.Message, MsgBoxStyle.Exclamation)
			StatusBarPanel1.Text = "Status: Visual Studio.net Error"
		Finally
			doEvents = True
		End Try
	End Sub
	''' <summary>
	''' The get options of the three sections are kept in step, and the handlers below do the same
	''' for the set options. Setting Checked to the value it already has raises no CheckedChanged,
	''' so the chain of handlers stops after one pass.
	''' </summary>
	Private Sub Opt_get_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Opt_get.CheckedChanged
		If Opt_get.Checked Then
			Opt_tbget.Checked = True
			Opt_shget.Checked = True
		Else
			Opt_tbget.Checked = False
			Opt_shget.Checked = False
		End If
	End Sub
	Private Sub Opt_set_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Opt_set.CheckedChanged
		If Opt_set.Checked Then
			Opt_tbset.Checked = True
			Opt_shset.Checked = True
		Else
			Opt_tbset.Checked = False
			Opt_shset.Checked = False
		End If
	End Sub
	Private Sub Opt_shget_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Opt_shget.CheckedChanged
		If Opt_shget.Checked Then
			Opt_tbget.Checked = True
			Opt_get.Checked = True
		Else
			Opt_tbget.Checked = False
			Opt_get.Checked = False
		End If
	End Sub
	Private Sub Opt_shset_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Opt_shset.CheckedChanged
		If Opt_shset.Checked Then
			Opt_tbset.Checked = True
			Opt_set.Checked = True
		Else
			Opt_tbset.Checked = False
			Opt_set.Checked = False
		End If
	End Sub
	Private Sub Opt_tbget_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Opt_tbget.CheckedChanged
		If Opt_tbget.Checked Then
			Opt_shget.Checked = True
			Opt_get.Checked = True
		Else
			Opt_shget.Checked = False
			Opt_get.Checked = False
		End If
	End Sub
	Private Sub Opt_tbset_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Opt_tbset.CheckedChanged
		If Opt_tbset.Checked Then
			Opt_shset.Checked = True
			Opt_set.Checked = True
		Else
			Opt_shset.Checked = False
			Opt_set.Checked = False
		End If
	End Sub
	''' <summary>
	''' Splits the selected text into version (last four characters, trimmed) and product (the rest,
	''' trimmed). E.g. "Pro 10.0" gives sVersion "10.0" and sProduct "Pro", and "Pro 8.0" gives
	''' "8.0" and "Pro".
	''' </summary>
	Private Sub Combo1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Combo1.TextChanged
		sVersion = Trim(Microsoft.VisualBasic.Right(Combo1.Text, 4))
		' Shortcut export and import are offered only from version 8. CInt throws if the last four
		' characters are not a number.
		If CInt(sVersion) > 7 Then
			ChkShorts.CheckState = CheckState.Checked
			ChkShorts.Enabled = True
			Opt_shget.Enabled = True
			Opt_shset.Enabled = True
		Else
			ChkShorts.CheckState = CheckState.Unchecked
			ChkShorts.Enabled = False
			Opt_shget.Enabled = False
			Opt_shset.Enabled = False
		End If
		sProduct = Trim(Microsoft.VisualBasic.Mid(Combo1.Text, 1, Len(Combo1.Text) - 4))
	End Sub
End Class

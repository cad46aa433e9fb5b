' Provides a dialog that converts an input XML/GML file into an output XML file by running an
' external xslt.exe twice, first with an annotate stylesheet and then with a version-specific
' generate stylesheet. On load it restores the saved window position and browse folder, reads a
' version from the registry entry for the .MAN extension, and looks up a DTD path for that
' version. The input, output and DTD boxes gate the OK button through enableButtons. Both passes
' share one temporary file that is created on load and deleted when the form closes.
Imports System.Reflection
Imports Microsoft.Win32

Partial Class Form1

    ''' <summary>
    ''' browseDirectory is saved between runs and is updated only by the input browse dialog;
    ''' temporaryFile is the intermediate file written by the first pass and read by the second.
    ''' </summary>
    Public appPath As String, browseDirectory As String, temporaryFile As String

    Private Sub enableButtons()
        ' OK is enabled only when all three paths are non-empty; the text boxes' TextChanged
        ' handlers call this, so typing a path works as well as browsing.
        btn_ok.Enabled = (txt_input.Text <> "") And (txt_output.Text <> "") And (txt_dtdloc.Text <> "")
    End Sub

    Private Sub guessDtd()
        Dim key As RegistryKey
        Dim value As String
        Dim keyPath As String

        ' The registry key depends on the version shown in mgds_version, so changing the version
        ' selection leads to a different DTD lookup.
        keyPath = "Software\Dravarel\MicroGDS\" & mgds_version.Text & "\SharedSettings"

        value = ""
        ' The per-user setting is read first, and the machine-wide one is read only when the
        ' per-user value is absent or empty.
        key = Registry.CurrentUser.OpenSubKey(keyPath, False)
        If Not key Is Nothing Then
            value = CStr(key.GetValue("MicroGDS DTD"))
            key.Close()
        End If

        ' A missing value compares equal to "" under VB's = operator, so an absent key and an
        ' empty value both fall through to the machine-wide lookup.
        If value = "" Then
            key = Registry.LocalMachine.OpenSubKey(keyPath, False)
            If Not key Is Nothing Then
                value = CStr(key.GetValue("MicroGDS DTD"))
                key.Close()
            End If
        End If

        ' Setting Text raises txt_dtdloc_TextChanged, which also refreshes the tooltip and the
        ' button state.
        txt_dtdloc.Text = value

        ToolTip1.SetToolTip(txt_dtdloc, value)
        txt_dtdloc.SelectionLength = 0

        If value = "" Then
            StatusBar1.Panels(0).Text = "DTD not found please Browse"
        Else
            btn_ok.Enabled = False
            StatusBar1.Panels(0).Text = ""
        End If

        enableButtons()
    End Sub

    Private Sub Form1_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' GetTempFileName creates an empty file now, and that one path is reused as the hand-off
        ' between the two xslt passes on every conversion.
        temporaryFile = System.IO.Path.GetTempFileName()

        appPath = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath) & "\"

        ' Restore the old position 
        Me.Left = GetSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, "Settings", "FrmLeft", 50)
        ' Saved values come back as strings from the per-application settings area, and 50 is used
        ' when nothing has been saved yet.
        Me.Top = GetSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, "Settings", "FrmTop", 50)
        ' Restore folder 
        browseDirectory = GetSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, "Settings", "BrowseDirectory", appPath)

        Dim man As RegistryKey
        Dim progId As String

        ' Get machine-specific registry entry for MicroGDS file-extension linkage
        man = Registry.LocalMachine.OpenSubKey("Software\Classes\.MAN", False)
        ' The default value of the extension key holds a ProgID, and it stays empty when the key
        ' does not exist.
        progId = ""
        If Not man Is Nothing Then
            progId = CStr(man.GetValue(Nothing))
            man.Close()
        End If

        ' Deduce MicroGDS binary version
        If InStr(progId, ".") = 12 Then
            ' When the first dot is the 12th character, characters 9 to 11 "123" give "12.3";
            ' otherwise characters 9 and 10 "45" give "4.5". An empty ProgID gives ".".
            mgds_version.Text = Mid(progId, 9, 2) & "." & Mid(progId, 11, 1)
        Else
            mgds_version.Text = Mid(progId, 9, 1) & "." & Mid(progId, 10, 1)
        End If

        ' Find MicroGDS DTD location
        guessDtd()

        ' Dependent variables
        RadioStandard.Checked = True

        ' Runs only after guessDtd, so the form first appears with the DTD box and the OK button
        ' already set.
        Me.Show()
    End Sub

    Private Sub btn_browse_dtd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_browse_dtd.Click
        Dim dialog As New OpenFileDialog()
        Dim dtdUrn As String

        dialog.Title = "Select MicroGDS DTD file"
        dialog.Filter = "MicroGDS DTD URN (*.DTD)|*.DTD"
        dialog.FileName = ""

        If dialog.ShowDialog(Me) = DialogResult.OK Then
            dtdUrn = "file:///" & dialog.FileName
            txt_dtdloc.Text = dialog.FileName
            ToolTip1.SetToolTip(txt_dtdloc, dtdUrn)
            txt_dtdloc.SelectionLength = 0
            enableButtons()
        End If
    End Sub

    Private Sub txt_dtdloc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_dtdloc.TextChanged
        ToolTip1.SetToolTip(txt_dtdloc, txt_dtdloc.Text)
        txt_dtdloc.SelectionLength = 0
        enableButtons()
    End Sub

    Private Sub btn_browse_input_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_browse_input.Click
        Dim dialog As New OpenFileDialog()
        dialog.Title = "Select file to convert"
        dialog.Filter = "OS MasterMap file (*.XML,*.GML)|*.XML;*.GML"
        dialog.InitialDirectory = browseDirectory
        dialog.FileName = ""

        If dialog.ShowDialog(Me) = DialogResult.OK Then
            ' Only this dialog remembers its folder, which is then saved on close and offered
            ' again by both the input and output dialogs.
            browseDirectory = System.IO.Path.GetDirectoryName(dialog.FileName)
            txt_input.Text = dialog.FileName
            ToolTip1.SetToolTip(txt_input, dialog.FileName)
            txt_input.SelectionLength = 0
            enableButtons()
        End If
    End Sub

    Private Sub txt_input_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_input.TextChanged
        ToolTip1.SetToolTip(txt_input, txt_input.Text)
        txt_input.SelectionLength = 0
        enableButtons()
    End Sub

    Private Sub btn_browse_output_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_browse_output.Click
        Dim dialog As New SaveFileDialog()

        dialog.Title = "Select output file"
        dialog.Filter = "MicroGDS XML file (*.XML)|*.XML"
        dialog.InitialDirectory = browseDirectory
        dialog.FileName = ""
        dialog.CheckFileExists = False

        ' A file picked here is not required to exist yet, because the second pass creates it.
        If dialog.ShowDialog() = DialogResult.OK Then
            txt_output.Text = dialog.FileName
            ToolTip1.SetToolTip(txt_output, dialog.FileName)
            txt_output.SelectionLength = 0
            enableButtons()
        End If
    End Sub

    Private Sub txt_output_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_output.TextChanged
        ToolTip1.SetToolTip(txt_output, txt_output.Text)
        txt_output.SelectionLength = 0
        enableButtons()
    End Sub

    Private Sub mgds_version_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mgds_version.SelectedIndexChanged
        guessDtd()
    End Sub

    Private Function xslt(ByVal pass As String, ByVal args As String) As Boolean
        Dim process As System.Diagnostics.Process
        Dim output As String
        Dim errors As String
        Dim errorsTask As System.Threading.Tasks.Task(Of String)
        Dim exitCode As Integer

        StatusBar1.Panels(0).Text = pass & " pass"

        process = New System.Diagnostics.Process()
        ' The executable is looked for in the parent of the application's folder, and "-q" is
        ' always passed ahead of the caller's arguments.
        process.StartInfo.FileName = appPath & "..\xslt.exe"
        process.StartInfo.Arguments = "-q " & args
        process.StartInfo.CreateNoWindow = True
        process.StartInfo.UseShellExecute = False
        process.StartInfo.RedirectStandardOutput = True
        process.StartInfo.RedirectStandardError = True
        process.Start()

        ' Standard error is read while standard output is read to the end, both before waiting, so
        ' the child is not left blocked writing to either redirected pipe.
        errorsTask = process.StandardError.ReadToEndAsync()
        output = process.StandardOutput.ReadToEnd()
        errors = errorsTask.Result

        ' ExitCode is read before Dispose, because it is not available once the process object has
        ' been released.
        process.WaitForExit()
        exitCode = process.ExitCode
        process.Dispose()

        ' Only the exit code decides success, and on failure the captured standard error is shown
        ' to the user.
        If exitCode = 0 Then
            Return True
        Else
            StatusBar1.Panels(0).Text = pass & " pass failed"
            MessageBox.Show(errors)
            Return False
        End If
    End Function

    Private Sub btn_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_ok.Click
        Dim annotate As String, generate As String
        Dim version As String, stylePrefix As String

        ' Convert the version number
        version = mgds_version.Text.Replace(".", "")

        stylePrefix = ""
        If RadioTopological.Checked Then
            ' With the standard option the prefix stays empty, so plain annotate.xsl is used.
            stylePrefix = "topo-"
        ElseIf RadioTransport.Checked Then
            stylePrefix = "itn-"
        End If

        ' Stop user doing anything concurrently
        btn_browse_dtd.Enabled = False
        btn_browse_input.Enabled = False
        btn_browse_output.Enabled = False
        btn_ok.Enabled = False

        ' Busy cursor
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        ' First pass: annotate the GML
        annotate = appPath & stylePrefix & "annotate.xsl"
        ' Double quotes are removed from the user's paths so each argument can be wrapped in
        ' quotes without splitting; the second pass runs only if the first returns True.
        If xslt("Annotate", """" & txt_input.Text.Replace("""", "") & """ """ & annotate & """ """ & temporaryFile & """") Then
            ' Second pass: convert
            generate = appPath & "generate" & version & ".xsl"
            ' The DTD path is passed to the stylesheet as the docTypeSystem parameter.
            If xslt("Generate", """" & temporaryFile & """ """ & generate & """ """ & txt_output.Text.Replace("""", "") & """ ""docTypeSystem=" & txt_dtdloc.Text.Replace("""", "") & """") Then
                StatusBar1.Panels(0).Text = "Conversion complete"
            End If
        End If

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

        ' Re-enable stuff
        btn_browse_dtd.Enabled = True
        btn_browse_input.Enabled = True
        btn_browse_output.Enabled = True
        ' OK stays disabled after a run, whether it succeeded or failed, until one of the three
        ' path boxes changes and enableButtons runs again.
        btn_ok.Enabled = False
    End Sub

    Private Sub btn_cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_cancel.Click
        Me.Close()
    End Sub

    Private Sub form1_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        ' Clean-up
        System.IO.File.Delete(temporaryFile)
        ' Save the form location
        SaveSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, "Settings", "FrmLeft", Me.Left)
        SaveSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, "Settings", "FrmTop", Me.Top)
        ' Save current folder 
        SaveSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, "Settings", "BrowseDirectory", browseDirectory)
    End Sub

End Class

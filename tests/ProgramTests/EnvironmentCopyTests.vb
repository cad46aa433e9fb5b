Imports System.IO
Imports Microsoft.Win32
Imports Dravarel.MGDS

' Environment Copy (005) has an empty RootNamespace: its Form1 is in the global namespace.
Public Class EnvironmentCopyTests
    Private Const Host10 As String = "set title MicroGDS Pro 10.0 - Site" & vbLf & "set version 10.0" & vbLf & "window Site" & vbLf
    Private Const Products As String = "Software\Dravarel\MicroGDS\"

    Private Shared ReadOnly PrefsFile As String = Path.Combine(Path.GetTempPath(), "cadhost-tests", "prefs.txt")

    ''' <summary>The host's registry entries, imported afresh through the regedit stand-in.</summary>
    Private Shared Sub SeedRegistry()
        Registry.CurrentUser.DeleteSubKeyTree("Software\Dravarel", False)
        Dim hostReg = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/registry/host.reg"))
        Shell("regedit /I /S """ & hostReg & """", AppWinStyle.Hide, True)
    End Sub

    ''' <summary>Starts the host with a drawing and preferences, then the program afresh.</summary>
    Private Shared Function Start(drawing As String, prefs As String) As Form1
        Directory.CreateDirectory(Path.GetDirectoryName(PrefsFile))
        File.WriteAllText(PrefsFile, prefs)
        Environment.SetEnvironmentVariable("CADHOST_PREFS", PrefsFile)
        Host.Load(drawing)
        For Each field In GetType(Form1).Assembly.GetType("mGlobals").GetFields()
            If Not field.IsLiteral AndAlso Not field.FieldType.IsArray Then field.SetValue(Nothing, Nothing)
        Next
        Dim form As New Form1
        Dim answering = Host.AnswerDialogs(form)
        form.Show()
        answering.Stop()
        Return form
    End Function

    Private Shared Sub Run(form As Form1, export As Boolean, prefs As Boolean, toolbars As Boolean, shortcuts As Boolean,
                           ParamArray answers As DialogResult())
        If export Then form.Opt_get.Checked = True Else form.Opt_set.Checked = True
        form.ChkPrefs.Checked = prefs
        form.ChkTBars.Checked = toolbars
        form.ChkShorts.Checked = shortcuts
        Dim answering = Host.AnswerDialogs(form, answers)
        Host.Click(form, "btn_run")
        answering.Stop()
    End Sub

    Private Shared Sub Choose(form As Form1, product As String)
        form.Combo1.SelectedIndex = form.Combo1.FindStringExact(product)
    End Sub

    Private Shared Function Beside(name As String) As String
        Return File.ReadAllText(Path.Combine(Application.StartupPath, name))
    End Function

    Private Shared Function Saved(name As String) As String
        Return File.ReadAllLines(PrefsFile).First(Function(l) l.StartsWith(name & "=")).Substring(name.Length + 1)
    End Function

    ' Keys are closed at once: Mono's registry writes a key's values out when it is closed.
    Private Shared Function Value(key As String, name As String) As Object
        Using k = Registry.CurrentUser.OpenSubKey(Products & key)
            Return k.GetValue(name)
        End Using
    End Function

    Private Shared Sub SetValue(key As String, name As String, value As Object)
        Using k = Registry.CurrentUser.OpenSubKey(Products & key, True)
            k.SetValue(name, value)
        End Using
    End Sub

    Private Shared Function Status(form As Form1) As String
        Return DirectCast(form.Controls.Find("StatusBar1", True)(0), StatusBar).Panels(0).Text
    End Function

    <Fact>
    Public Sub LoadListsTheProductsAndSelectsTheRunningOne()
        SeedRegistry()
        Using form = Start(Host10.Replace("10.0", "9.0"), "")
            Assert.Equal({"microgds pro 10.0", "microgds pro 9.0"}, form.Combo1.Items.Cast(Of String).OrderBy(Function(s) s))
            Assert.Equal("microgds pro 9.0", form.Combo1.Text)
            Assert.Equal("Status: Active product is MicroGDS Pro 9.0", Status(form))
            Assert.True(form.ChkPrefs.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub WithNoHostSessionThePreferencesAreOff()
        SeedRegistry()
        Using form = Start("set sessions 0" & vbLf, "")
            Assert.False(form.ChkPrefs.Enabled)
            Assert.False(form.ChkPrefs.Checked)
            Assert.Equal("Status: No active session", Status(form))
        End Using
    End Sub
End Class

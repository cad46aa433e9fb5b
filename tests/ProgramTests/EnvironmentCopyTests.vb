Imports System.IO
Imports Microsoft.Win32
Imports Dravarel.MGDS

' Environment Copy (005) has an empty RootNamespace: its Form1 is in the global namespace.
Public Class EnvironmentCopyTests
    ''' <summary>
    ''' Tests make other versions by Replace on "10.0", which changes both the title and the set
    ''' version line.
    ''' </summary>
    Private Const Host10 As String = "set title MicroGDS Pro 10.0 - Site" & vbLf & "set version 10.0" & vbLf & "window Site" & vbLf
    ''' <summary>
    ''' Every key path in these tests is joined to this HKCU prefix.
    ''' </summary>
    Private Const Products As String = "Software\Dravarel\MicroGDS\"

    ' A host whose every preference differs from the stand-in's defaults.
    Private Const SitePrefs As String =
        "Backup=3" & vbLf & "CheckOnOpen=0" & vbLf & "DynamicPointerPos=0" & vbLf & "FloatingPromptBar=1" & vbLf &
        "Greeking=9" & vbLf & "MeasureDialogues=0" & vbLf & "OpenAs=1" & vbLf & "ShowTextFormulas=1" & vbLf &
        "ShowZeroInches=0" & vbLf & "StarAttrib=1" & vbLf & "RightBtn=84" & vbLf & "ShowSnapErrors=0" & vbLf &
        "SnapHiddenLine=1" & vbLf & "SnapsAsWords=1" & vbLf & "Guides=1.5/2/0;0/45/0" & vbLf &
        "GuideStyle=4,2,7,10,20,30,40" & vbLf & "SnapCycle=3" & vbLf & "OptWindowStatus=417" & vbLf &
        "CVFFiles=/site/cvf" & vbLf & "TextDir=/site/text" & vbLf & "MenuCfg=/site/menu.cfg" & vbLf &
        "Templates=/site/templates" & vbLf & "BlankManFile=/site/blank.man" & vbLf & "DXFLineTypeFile=/site/lines" & vbLf &
        "DXFTextStyleFile=/site/text.sty" & vbLf & "StyleMapName=/site/styles.map" & vbLf &
        "EntityMapName=/site/entities.map" & vbLf & "ANGLESFILE=/site/angles" & vbLf & "PAPERSIZES=/site/papers" & vbLf &
        "SCALESFILE=/site/scales" & vbLf & "DTD=/site/host.dtd" & vbLf &
        "DefLayName=Site plan" & vbLf & "DefObjName=Kerb" & vbLf & "LayAssistApplic=0" & vbLf &
        "LayAssistCfg=/site/layers.cfg" & vbLf & "ObjAssistApplic=1" & vbLf & "ObjAssistCfg=/site/objects.cfg" & vbLf &
        "LayNamesUnique=1" & vbLf & "BmpDibEditor=/bin/bmp" & vbLf & "EpixEditor=/bin/epix" & vbLf &
        "JpegEditor=/bin/jpeg" & vbLf & "RasterCache=64" & vbLf & "RasterOpt1=1" & vbLf & "RasterOpt2=1" & vbLf &
        "TiffEditor=/bin/tiff" & vbLf & "BIFFormat=2" & vbLf & "BIFRetainItems=1" & vbLf & "DXFBinary=1" & vbLf &
        "DXFExplode=K*" & vbLf & "DXFPlaces=3" & vbLf & "DXFVersion=5" & vbLf & "PLOHatchSpacing=2.5" & vbLf &
        "PLOPens=4" & vbLf & "PLOSize=594,420" & vbLf & "CreateAssemblies=1" & vbLf & "DimIntelligentText=1" & vbLf &
        "DXFHandles=1" & vbLf & "BackgroundColour=12" & vbLf & "SelectionColour=9" & vbLf &
        "DimAngleCstyle=AC" & vbLf & "DimAngleLstyle=AL" & vbLf & "DimArcLenCstyle=RC" & vbLf & "DimArcLenLstyle=RL" & vbLf &
        "DimChainCstyle=CC" & vbLf & "DimChainLstyle=CL" & vbLf & "DimDatumCstyle=DC" & vbLf & "DimDatumLstyle=DL" & vbLf &
        "DimDistCstyle=SC" & vbLf & "DimDistLstyle=SL" & vbLf & "DimRadiusCstyle=UC" & vbLf & "DimRadiusLstyle=UL" & vbLf &
        "DimRunCstyle=NC" & vbLf & "DimRunLstyle=NL" & vbLf & "DimFixedLeaders=1" & vbLf & "DimObjScale=1" & vbLf &
        "DimOvershoot=0.5" & vbLf & "DimUndershoot=0.25" & vbLf & "DimThousands=1" & vbLf &
        "ProjectDefault=/site/project" & vbLf & "NudgeMoveBy=2,20" & vbLf & "NudgeMoveMode=1" & vbLf &
        "NudgeSwing=15,90" & vbLf & "NudgeMovePercent=5,25" & vbLf & "NudgeZoom=1.25,4" & vbLf &
        "ImagesDir=/site/images" & vbLf & "RenderConversion=1" & vbLf & "RenderImageSize=3,0,800,600" & vbLf &
        "RenderQuality=9" & vbLf & "RenderOrientation=1" & vbLf & "ViewCOrient=1" & vbLf &
        "Colour1=1,2,3,4" & vbLf & "Colour256=250,251,252,253" & vbLf & "ViewControl1=15" & vbLf & "ViewControl45=0" & vbLf &
        "Template:Site A=/site/a.man" & vbLf & "Template:Site B=/site/b.man" & vbLf

    ''' <summary>
    ''' Start points the host at this file through CADHOST_PREFS; Saved reads the host's preferences
    ''' back from it.
    ''' </summary>
    Private Shared ReadOnly PrefsFile As String = Path.Combine(Path.GetTempPath(), "cadhost-tests", "prefs.txt")

    ''' <summary>The host's registry entries, imported afresh through the regedit stand-in.</summary>
    Private Shared Sub SeedRegistry()
        ' throwOnMissingSubKey False lets the delete pass when the tree is absent, so each test
        ' starts from only the seeded keys, whatever earlier tests changed.
        Registry.CurrentUser.DeleteSubKeyTree("Software\Dravarel", False)
        Host.SeedRegistry()
    End Sub

    ''' <summary>Starts the host with a drawing and preferences, then the program afresh.</summary>
    Private Shared Function Start(drawing As String, prefs As String) As Form1
        Directory.CreateDirectory(Path.GetDirectoryName(PrefsFile))
        File.WriteAllText(PrefsFile, prefs)
        Environment.SetEnvironmentVariable("CADHOST_PREFS", PrefsFile)
        Host.Load(drawing)
        ' Resets every non-constant, non-array shared field of mGlobals to Nothing (the default
        ' for value types), so no state from an earlier form reaches the new one.
        For Each field In GetType(Form1).Assembly.GetType("mGlobals").GetFields()
            If Not field.IsLiteral AndAlso Not field.FieldType.IsArray Then field.SetValue(Nothing, Nothing)
        Next
        Dim form As New Form1
        ' Questions shown during load get Host.AnswerDialogs' default answer, since no answers are
        ' passed.
        Dim answering = Host.AnswerDialogs(form)
        form.Show()
        answering.Stop()
        Return form
    End Function

    Private Shared Sub Run(form As Form1, export As Boolean, prefs As Boolean, toolbars As Boolean, shortcuts As Boolean,
                           ParamArray answers As DialogResult())
        ' export True picks Opt_get and False picks Opt_set; the three check boxes choose the
        ' preferences, toolbars and shortcuts parts.
        If export Then form.Opt_get.Checked = True Else form.Opt_set.Checked = True
        form.ChkPrefs.Checked = prefs
        form.ChkTBars.Checked = toolbars
        form.ChkShorts.Checked = shortcuts
        ' answers are handed to Host.AnswerDialogs, and the tests list them in the order the run
        ' asks its questions, e.g. No then Yes.
        Dim answering = Host.AnswerDialogs(form, answers)
        Host.Click(form, "btn_run")
        answering.Stop()
    End Sub

    Private Shared Sub Choose(form As Form1, product As String)
        ' FindStringExact ignores case and returns -1 when no item matches, which leaves nothing
        ' selected.
        form.Combo1.SelectedIndex = form.Combo1.FindStringExact(product)
    End Sub

    Private Shared Function Beside(name As String) As String
        ' Exported files are read from beside the program, in Application.StartupPath.
        Return File.ReadAllText(Path.Combine(Application.StartupPath, name))
    End Function

    Private Shared Function Saved(name As String) As String
        ' Returns the text after "name=" on the first matching line, e.g. "Greeking=9" gives "9";
        ' First throws when no line matches.
        Return File.ReadAllLines(PrefsFile).First(Function(l) l.StartsWith(name & "=")).Substring(name.Length + 1)
    End Function

    ' Keys are closed at once: Mono's registry writes a key's values out when it is closed.
    Private Shared Function Value(key As String, name As String) As Object
        ' OpenSubKey returns Nothing for a missing key, so k.GetValue then throws.
        Using k = Registry.CurrentUser.OpenSubKey(Products & key)
            Return k.GetValue(name)
        End Using
    End Function

    Private Shared Sub SetValue(key As String, name As String, value As Object)
        ' Opened writable (True); SetValue needs that.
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
            ' Both seeded products are listed in lower case; the items are sorted because their
            ' order is not what is tested.
            Assert.Equal({"microgds pro 10.0", "microgds pro 9.0"}, form.Combo1.Items.Cast(Of String).OrderBy(Function(s) s))
            Assert.Equal("microgds pro 9.0", form.Combo1.Text)
            Assert.Equal("Status: Active product is MicroGDS Pro 9.0", Status(form))
            Assert.True(form.ChkPrefs.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub WithNoHostSessionThePreferencesAreOff()
        SeedRegistry()
        ' With no session the preferences check box is disabled and unchecked.
        Using form = Start("set sessions 0" & vbLf, "")
            Assert.False(form.ChkPrefs.Enabled)
            Assert.False(form.ChkPrefs.Checked)
            Assert.Equal("Status: No active session", Status(form))
        End Using
    End Sub

    <Fact>
    Public Sub PreferencesExportedThenImportedIntoAnotherHostGiveBackEverySection()
        SeedRegistry()
        Dim first As String
        Using form = Start(Host10 & "set angleunits GRADS" & vbLf & "set angleplaces 4" & vbLf, SitePrefs)
            Run(form, True, True, False, False)
            first = Beside("SetupWS.inf")
        End Using
        ' Lines are split on CRLF or LF and sorted ordinally, so only the set of lines is
        ' compared, not their order.
        Assert.Equal({"""NAME1""=""Walls""", """NAME2""=""Doors""", "REGEDIT4", "[HKEY_CURRENT_USER\Software\Dravarel\MicroGDS\10.0\SharedSettings]"},
                     Beside("Setname.reg").Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries).OrderBy(Function(l) l, StringComparer.Ordinal))
        ' Changing one name and deleting the other lets the import below show that it restores
        ' both.
        Using names = Registry.CurrentUser.OpenSubKey(Products & "10.0\SharedSettings", True)
            names.SetValue("NAME1", "Changed")
            names.DeleteValue("NAME2")
        End Using

        ' The new prefs file holds only Template:Old, so every value asserted below must come from
        ' the import.
        Using form = Start(Host10, "Template:Old=/old.man")
            ' The chosen 9.0 asks once about the 10.0 set names, but the file's 10.0 rules the rows read.
            Choose(form, "microgds pro 9.0")
            Run(form, False, True, False, False, DialogResult.Yes)
            ' Two Yes/No questions and a closing OK are shown, though only one Yes is given.
            Assert.Equal({"Yes No", "Yes No", "OK"}, Host.DialogTexts)
            Assert.Equal("9", Saved("Greeking"))
            Assert.Equal("RC", Saved("DimArcLenCstyle"))
            Assert.Equal("/site/a.man", Saved("Template:Site A"))
            ' The import replaces the template entries rather than adding to them.
            Assert.DoesNotContain(File.ReadAllLines(PrefsFile), Function(l) l.StartsWith("Template:Old"))
            Choose(form, "microgds pro 10.0")
            Run(form, True, True, False, False)
            ' Re-exporting what was imported gives the first export's text unchanged.
            Assert.Equal(first, Beside("SetupWS.inf"))
        End Using
        Using names = Registry.CurrentUser.OpenSubKey(Products & "10.0\SharedSettings")
            Assert.Equal("Walls", names.GetValue("NAME1"))
            Assert.Equal("Doors", names.GetValue("NAME2"))
        End Using
    End Sub

    <Fact>
    Public Sub AFileFromAnotherProductIsImportedOnlyWhenAllowedAndInItsVersionsLayout()
        SeedRegistry()
        ' "Pro 10.0" is replaced before the bare "10.0", so the title names another product at
        ' 8.0, and the set version line becomes 8.0 too.
        Using form = Start(Host10.Replace("Pro 10.0", "Plus 8.0").Replace("10.0", "8.0"), "Greeking=3" & vbLf & "Colour2=9,8,7,6" & vbLf)
            Choose(form, "microgds pro 10.0")
            Run(form, True, True, False, False)
        End Using
        ' The header names the exporting host's product, not the one chosen in the combo.
        Assert.StartsWith("[MicroGDS Plus 8.0]", Beside("SetupWS.inf"))

        Using form = Start(Host10, "")
            Run(form, False, True, False, False, DialogResult.No)
            ' No declines the other product's file, so Greeking keeps its value of 5.
            Assert.Equal("5", Saved("Greeking"))
            Run(form, False, True, False, False, DialogResult.Yes)
            Assert.Equal("3", Saved("Greeking"))
            ' Accepted, the file's values arrive, but Colour2's fourth field reads 255 rather than
            ' the exported 6.
            Assert.Equal("9,8,7,255", Saved("Colour2"))
        End Using
    End Sub

    <Fact>
    Public Sub ToolbarsExportedThenImportedReplaceTheToolbarsThenTheHostIsClosed()
        SeedRegistry()
        Using form = Start(Host10, "")
            Run(form, True, False, True, False)
            ' The toolbar export holds the button size and no WindowLayout values.
            Assert.Contains("""ToolbarButtonSize""=dword:00000001", Beside("Toolbars.reg"))
            Assert.DoesNotContain("WindowLayout", Beside("Toolbars.reg"))
            ' Toolbar2 removed, Toolbar3 added, Toolbar1 renamed and the button size changed, so
            ' the import must undo all four.
            Using bars = Registry.CurrentUser.OpenSubKey(Products & "MicroGDS Pro 10.0\en\TB", True)
                bars.DeleteSubKey("Toolbar2")
                bars.CreateSubKey("Toolbar3").Close()
            End Using
            SetValue("MicroGDS Pro 10.0\en\TB\Toolbar1", "Name", "Changed")
            SetValue("MicroGDS Pro 10.0\Settings", "ToolbarButtonSize", 2)

            Run(form, False, False, True, False, DialogResult.Yes)
            Assert.Equal({"Yes No"}, Host.DialogTexts)
            ' After the import the host has no session left.
            Assert.Equal(0, Cad.GetSessionCount())
        End Using
        Using bars = Registry.CurrentUser.OpenSubKey(Products & "MicroGDS Pro 10.0\en\TB")
            ' Names are compared in lower case: toolbar2 is back and toolbar3 is gone.
            Assert.Equal({"buttoninfo", "flyoutids", "toolbar1", "toolbar2", "userbarids"}, bars.GetSubKeyNames().OrderBy(Function(s) s))
        End Using
        Assert.Equal("Standard", Value("MicroGDS Pro 10.0\en\TB\Toolbar1", "Name"))
        Assert.Equal(30, DirectCast(Value("MicroGDS Pro 10.0\en\TB\Toolbar1", "Buttons"), Byte()).Length)
        Assert.Equal(1, Value("MicroGDS Pro 10.0\Settings", "ToolbarButtonSize"))
    End Sub

    <Fact>
    Public Sub ShortcutsComeBackAndGoWithToolbarsIntoAnotherVersionThroughRewrittenCopies()
        SeedRegistry()
        Using form = Start(Host10, "")
            Run(form, True, False, True, True)
            ' The shortcut export carries no set names such as NAME1.
            Assert.DoesNotContain("NAME1", Beside("Shortcut.reg"))
            ' A one-byte table replaces the exported 16 bytes, so the import's restore can be
            ' measured.
            SetValue("10.0\SharedSettings", "AccelTable", New Byte() {1})
            Run(form, False, False, False, True)
            Assert.Equal({"Yes No", "OK"}, Host.DialogTexts)
            Assert.Equal(16, DirectCast(Value("10.0\SharedSettings", "AccelTable"), Byte()).Length)
            Choose(form, "microgds pro 9.0")
            ' The toolbars and shortcuts exported from 10.0 now go into 9.0: the first question is
            ' answered No, the second Yes.
            Run(form, False, False, True, True, DialogResult.No, DialogResult.Yes)
        End Using
        Assert.Equal({"Standard", "Drawing tools"}, {Value("MicroGDS Pro 9.0\en\TB\Toolbar1", "Name"), Value("MicroGDS Pro 9.0\en\TB\Toolbar2", "Name")})
        Assert.Equal(30, DirectCast(Value("MicroGDS Pro 9.0\en\TB\Toolbar1", "Buttons"), Byte()).Length)
        ' The shortcut file is imported through a rewritten copy whose key is 9.0's
        ' SharedSettings.
        Assert.Contains("[HKEY_CURRENT_USER\Software\Dravarel\MicroGDS\9.0\SharedSettings]", Beside("Copy of Shortcut.reg"))
        Using keys = Registry.CurrentUser.OpenSubKey(Products & "9.0\SharedSettings")
            ' Only AccelTable arrives in 9.0, at its full 16 bytes.
            Assert.Equal({"AccelTable"}, keys.GetValueNames())
            Assert.Equal(16, DirectCast(keys.GetValue("AccelTable"), Byte()).Length)
        End Using
    End Sub

    <Fact>
    Public Sub ShortcutsOfAVersionWithoutSharedSettingsAndToolbarsIntoAVersionWithoutThemGoThrough()
        SeedRegistry()
        Using form = Start(Host10, "")
            Run(form, True, False, True, False)
            Choose(form, "microgds pro 9.0")
            ' Deleting 9.0's toolbar tree makes the target a version without toolbars before its
            ' shortcuts are exported.
            Registry.CurrentUser.DeleteSubKeyTree(Products & "MicroGDS Pro 9.0\en\TB")
            Run(form, True, False, False, True)
            Run(form, False, False, True, False, DialogResult.No, DialogResult.Yes)
        End Using
        ' The 10.0 toolbars still reach 9.0 through the import.
        Assert.Equal("Standard", Value("MicroGDS Pro 9.0\en\TB\Toolbar1", "Name"))
    End Sub
End Class

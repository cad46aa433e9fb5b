Imports System.IO
Imports System.Reflection
Imports Dravarel.MGDS

''' <summary>
''' GDS Transfer's File menu on transfer sets each test writes, the host's dialogs answered as a
''' user would; the results are read from the host's drawing and the project's files.
''' </summary>
Public Class GdsTransferTests
    ''' <summary>
    ''' Every test shares this one folder, and WriteFiles deletes it wholesale. That only works
    ''' because the assembly attribute in Host turns off parallel test runs.
    ''' </summary>
    Private Shared ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "gds-transfer-tests")
    ''' <summary>
    ''' The program is loaded by name. StartForm and the BIF test reach its form and shared fields
    ''' through reflection on this assembly.
    ''' </summary>
    Private Shared ReadOnly Program As Assembly = Assembly.Load("GDSTRAN")

    ''' <summary>
    ''' A full transfer set. SITE.tdf names two drawings, two windows and one xmultiplot. PLAN1
    ''' comes as .bif plus .cif, with the .cif grouping doors 12 and 13 into an assembly; PLAN2
    ''' comes only as .aif. Tests copy this dictionary before changing it, so it stays the same for
    ''' every test.
    ''' </summary>
    Private Shared ReadOnly SampleSet As New Dictionary(Of String, String) From {
        {"SITE.tdf", "drawing PLAN1 plan1.fgb|drawing PLAN2 plan2.fgb|window GROUND|window UPPER|xmultiplot SHEET1"},
        {"PLAN1.bif", "layer 1 PLAN1|object 1 Wall|attr R*BIFReferenceID 11|prim 1 LINE SOLID 1|pt 0 0 0 0|pt 20 0 0 0|" &
                      "object 2 Door|hook 5 0 0|attr R*BIFReferenceID 12|prim 1 LINE SOLID 2|pt 5 0 0 0|" &
                      "object 3 Door|hook 12 0 0|attr R*BIFReferenceID 13|prim 1 LINE SOLID 2|pt 12 0 0 0"},
        {"PLAN1.cif", "410|  DOORS|0 0 0 0|   #MEMBER 12|   #MEMBER 13|2100Count|  2|2120Notes|220|  Two doors|220|  900 wide"},
        {"PLAN2.aif", "layer 1 PLAN2|object 1 Label|prim 1 TEXT STD 3|pt 2 12 0 0|text Ground floor"},
        {"GROUND.wdf", "window Ground floor|extent 0 -5 25 15|phase PLAN1 plan1.fgb|status Editable|pen 3|" &
                       "phase PLAN2 plan2.fgb|lstyle DASHED|exclude NOTE*|include *"},
        {"UPPER.wdf", "window Upper|extent 0 0 10 10|phase PLAN2 plan2.fgb"},
        {"SHEET1.xmp", "photo Upper|extent 0 0 200 150|rotation 0 1|" &
                       "photo Ground floor|extent 200 0 400 150|source Upper|source_extent 2 2 4 4"}}

    ''' <summary>Writes the files (lines separated by "|") into the test folder, emptied first.</summary>
    Private Shared Sub WriteFiles(files As Dictionary(Of String, String))
        ' Deleting recursively keeps outputs of an earlier test (SITE.log, host.drw, Layers files)
        ' from being read by the next one.
        If Directory.Exists(Folder) Then Directory.Delete(Folder, True)
        For Each f In files
            ' Keys may hold subfolders such as "Site/Layers/1.LYR". CreateDirectory makes the
            ' whole chain and does nothing when it already exists.
            Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(Folder, f.Key)))
            ' "a|b" is written as "a\nb\n". A literal "|" can therefore never reach a file's
            ' content.
            File.WriteAllText(Path.Combine(Folder, f.Key), f.Value.Replace("|", vbLf) & vbLf)
        Next
    End Sub

    Private Shared Function Read(name As String) As String
        ' Carriage returns are dropped so that assertions can be written with vbLf alone.
        Return File.ReadAllText(Path.Combine(Folder, name)).Replace(vbCr, "")
    End Function

    Private Shared Function StartForm() As Form
        ' The form comes from the shared DefInstance property rather than New.
        Dim form = DirectCast(Program.GetType("GDSTRAN.StatusForm").GetProperty("DefInstance").GetValue(Nothing), Form)
        form.Show()
        Return form
    End Function

    Private Shared Function StatusText(form As Form) As String
        ' The search includes nested controls. Indexing (0) throws if no StatusBox exists.
        Return form.Controls.Find("StatusBox", True)(0).Text
    End Function

    ''' <summary>
    ''' Clicks File menu item `item` and does each step on the next modal dialog that opens: a path
    ''' is typed into the file dialog and opened, "Cancel" cancels the file dialog (as is one the
    ''' next step doesn't fit), a control's name presses that button, an Action works the dialog.
    ''' Message boxes are answered OK and counted.
    ''' </summary>
    Private Shared Function Run(form As Form, item As Integer, ParamArray steps As Object()) As Integer
        Dim queue As New Queue(Of Object)(steps)
        Dim messages As Integer = 0
        ' A Windows Forms timer ticks on the UI thread. The PerformClick below does not return
        ' while a modal dialog runs, but the dialog's own message loop still dispatches these
        ' ticks, so the handler can work each dialog as it appears.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick,
            Sub()
                ' The list is copied with ToList because answering a dialog can change OpenForms
                ' during the loop.
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If f Is form OrElse Not f.Modal OrElse Not f.Visible Then Continue For
                    ' A file dialog is recognised by an editable (DropDown) combo box on a form
                    ' outside the GDSTRAN namespace. The program's own dialogs live inside that
                    ' namespace.
                    Dim combo = AllControls(f).OfType(Of ComboBox).FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                    Dim fileDialog = f.GetType().Namespace <> "GDSTRAN" AndAlso combo IsNot Nothing
                    ' Any other foreign modal form is taken as a message box. It is answered OK
                    ' and counted, and it uses up no step.
                    If Not fileDialog AndAlso f.GetType().Namespace <> "GDSTRAN" Then
                        messages += 1
                        f.DialogResult = DialogResult.OK
                        Continue For
                    End If
                    ' When the steps run out, "" stands in. A file dialog then gets cancelled,
                    ' because "" does not start with "/".
                    Dim stepToDo = If(queue.Count > 0, queue.Peek(), "")
                    ' Paths are recognised by a leading "/", as Path.Combine gives under a Unix
                    ' temp path. Only a "Cancel" step is consumed here, so an unexpected file
                    ' dialog is cancelled without eating a button step meant for the next program
                    ' dialog.
                    If fileDialog AndAlso Not (TypeOf stepToDo Is String AndAlso CStr(stepToDo).StartsWith("/")) Then
                        ' a file dialog the steps don't expect is cancelled
                        If CStr(stepToDo) = "Cancel" Then queue.Dequeue()
                        f.CancelButton.PerformClick()
                        Continue For
                    End If
                    ' Paths and program-dialog steps are consumed exactly once, in order.
                    queue.Dequeue()
                    If TypeOf stepToDo Is Action(Of Form) Then
                        DirectCast(stepToDo, Action(Of Form))(f)
                    ElseIf fileDialog Then
                        combo.Text = CStr(stepToDo)
                        f.AcceptButton.PerformClick()
                    Else
                        ' The step names a control. The cast throws if that control is not a
                        ' Button.
                        DirectCast(f.Controls.Find(CStr(stepToDo), True)(0), Button).PerformClick()
                    End If
                Next
            End Sub
        t.Start()
        ' MenuItems(0) is the File menu. This call returns only after the menu handler and every
        ' dialog it opened have finished.
        form.Menu.MenuItems(0).MenuItems(item).PerformClick()
        ' The timer is stopped so stray ticks cannot act on forms opened later in the test.
        t.Stop()
        ' A leftover step means a dialog the test expected never opened.
        Assert.Empty(queue)
        Return messages
    End Function

    Private Shared Function AllControls(c As Control) As IEnumerable(Of Control)
        ' Flattens the control tree depth-first, each parent before its children.
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    ''' <summary>The host's whole drawing, as its drawing file holds it.</summary>
    Private Shared Function HostDrawing() As String
        ' host.drw is written into the test folder between cnv.Start and cnv.Stop and then read
        ' back as text.
        Dim cnv As New Conversation
        cnv.Start()
        Cad.SaveAs(Path.Combine(Folder, "host.drw"))
        cnv.Stop()
        Return Read("host.drw")
    End Function

    ''' <summary>
    ''' File menu item 1 is the TDF import. Item 0 is the BIF import (used by the BIF test) and item
    ''' 2 is export.
    ''' </summary>
    Private Const ImportTdf As Integer = 1

    <Fact>
    Public Sub ImportFromTdfBuildsTheLayersAssembliesAttributesWindowsAndPhotosAndLogsEveryMessage()
        WriteFiles(SampleSet)
        Host.Load("window Main" & vbLf)
        Using form = StartForm()
            ' One file dialog takes SITE.tdf and the next one is cancelled. Exactly one message
            ' box is expected.
            Assert.Equal(1, Run(form, ImportTdf, Path.Combine(Folder, "SITE.tdf"), "Cancel"))
            Assert.EndsWith("Transfer session completed" & vbCrLf, StatusText(form))
            Assert.DoesNotContain("Linking layer", StatusText(form))
        End Using
        Dim drawing = HostDrawing()
        ' Traced from SampleSet: window "Ground floor" becomes GROUND_FLOOR. Its phases point at
        ' layer numbers 1 and 3, and "exclude NOTE*" becomes "inc NOT NOTE*". The photo with
        ' "rotation 0 1" comes out as -1.570796327 and the unrotated one as -0.
        Assert.Contains("window Main" & vbLf & "window GROUND_FLOOR" & vbLf & "phase 1 1 status=Editable pen=3" & vbLf &
                        "phase 2 3 status=Visible pen=2 lstyle=DASHED" & vbLf & "  inc NOT NOTE*" & vbLf & "  inc *" & vbLf &
                        "view 0 -5 25 15" & vbLf & "window UPPER" & vbLf & "phase 1 3 status=Visible pen=1" & vbLf & "view 0 0 10 10" & vbLf &
                        "window SHEET1" & vbLf & "view 0 0 400 150" & vbLf & "photo 0 0 200 150 0 0 10 10 -1.570796327 UPPER" & vbLf &
                        "photo 200 0 400 150 2 2 4 4 -0 UPPER" & vbLf, drawing)
        Assert.Contains("layer 1 PLAN1" & vbLf & "  object 1 Wall" & vbLf & "    attr R*BIFReferenceID 11" & vbLf &
                        "    attr L*DF plan1.fgb", drawing)
        ' The .cif assembly becomes object 4 on PLAN1, taking the hook of its last member (12 0 0)
        ' and one attribute per value line. Its members move to the new layer 2 DOORS, whose
        ' parent is layer 1 object 4.
        Assert.Contains("  object 4 DOORS" & vbLf & "    hook 12 0 0" & vbLf & "    attr RCount 2" & vbLf &
                        "    attr RNotes Two doors" & vbLf & "    attr RNotes 900 wide" & vbLf &
                        "layer 2 DOORS" & vbLf & "  type Assembly" & vbLf & "  parent 1 4" & vbLf & "  object 2 Door", drawing)
        Assert.Contains("layer 3 PLAN2" & vbLf & "  object 1 Label" & vbLf & "    attr L*DF plan2.fgb", drawing)
        Assert.Contains("Linking layer  3, pen  1" & vbLf & "Creating Photo Window SHEET1", Read("SITE.log"))
    End Sub

    <Fact>
    Public Sub ImportFromBifAfterATdfImportMakesAWindowNamedAfterTheFileAndLevel2ShowsEveryMessage()
        WriteFiles(SampleSet)
        Host.Load("window Main" & vbLf)
        Using form = StartForm()
            ' The second item of the second top-level menu is clicked before the import. After it,
            ' the status box shows "Creating temporary window".
            form.Menu.MenuItems(1).MenuItems(1).PerformClick()
            Program.GetType("GDSTRAN.GDSTRAN1").GetField("For_Import").SetValue(Nothing, True)  ' as a TDF import leaves it
            Program.GetType("GDSTRAN.IMPORT").GetField("clashing_replace_layer").SetValue(Nothing, False)  ' with no Replace answered
            ' This is the BIF import with a single file dialog. The .cif beside PLAN1.bif is still
            ' read, as the RCount attribute below shows.
            Run(form, 0, Path.Combine(Folder, "PLAN1.bif"))
            Assert.Contains("Creating temporary window", StatusText(form))
        End Using
        Dim drawing = HostDrawing()
        Assert.Contains("window PLAN1" & vbLf & "phase 1 1 status=Editable pen=1" & vbLf & "layer 1 PLAN1", drawing)
        Assert.Contains("    attr RCount 2", drawing)
    End Sub

    <Fact>
    Public Sub AMissingDrawingIgnoredBecomesAnEmptyLayerAndTheTransferCompletes()
        WriteFiles(New Dictionary(Of String, String) From {{"SITE.tdf", "drawing PLAN2 plan2.fgb|drawing GONE gone.fgb"},
                                                           {"PLAN2.aif", SampleSet("PLAN2.aif")}})
        Host.Load("window Main" & vbLf)
        Using form = StartForm()
            ' "IgnoreBtn" answers the program's dialog about the missing GONE drawing. The import
            ' then continues and the last file dialog is cancelled.
            Run(form, ImportTdf, Path.Combine(Folder, "SITE.tdf"), "IgnoreBtn", "Cancel")
            Assert.EndsWith("Transfer session completed" & vbCrLf, StatusText(form))
        End Using
        ' The missing drawing still gets a layer number (2), but with no objects.
        Assert.EndsWith("layer 2 GONE" & vbLf, HostDrawing())
        Assert.Contains("No .bif/.aif file found for GONE", Read("SITE.log"))
    End Sub

    <Fact>
    Public Sub AClashWithTheSecondDrawingAnsweredMergeAddsItsObjectsToTheLayer()
        WriteFiles(SampleSet)
        ' Layer 7 already carries PLAN2's L*DF attribute, so importing PLAN2 clashes with it.
        Host.Load("window Main" & vbLf & "layer 7 PLAN2" & vbLf & "object 1 Old label" & vbLf & "attr L*DF plan2.fgb" & vbLf)
        Using form = StartForm()
            Run(form, ImportTdf, Path.Combine(Folder, "SITE.tdf"), "ClashMergeBtn", "Cancel")
        End Using
        Dim drawing = HostDrawing()
        ' Exactly one "PLAN2" line-end appears in the drawing, meaning no second PLAN2 layer was
        ' created.
        Assert.Single(drawing.Split({"PLAN2" & vbLf}, StringSplitOptions.None).Skip(1))
        ' Merged objects are numbered after the existing ones, so Label becomes object 2.
        Assert.Contains("layer 7 PLAN2" & vbLf & "  object 1 Old label" & vbLf & "    attr L*DF plan2.fgb" & vbLf &
                        "  object 2 Label" & vbLf, drawing)
    End Sub

    ''' <summary>An empty project: aliases Plans and Layers, the host open on it with one window.</summary>
    Private Shared Function ProjectDrawing(project As String) As String
        Return "set system project" & vbLf & "set data " & Path.Combine(Folder, project) & vbLf & "window Main" & vbLf
    End Function

    ''' <summary>
    ''' The "|" separators become line breaks only when WriteFiles writes this string.
    ''' </summary>
    Private Const Aliases As String = "alias window Plans|path .\Plans|alias layer Layers|path .\Layers"

    <Fact>
    Public Sub ImportFromTdfIntoAProjectWritesItsLayersDatabaseEntriesAndWindowFilesAndAgainAnsweredReplaceGivesTheSameLayers()
        ' The copy constructor leaves SampleSet untouched, and the initializer adds the empty
        ' project database.
        Dim files As New Dictionary(Of String, String)(SampleSet) From {{"Empty.cpd", Aliases}}
        files("PLAN1.cif") = files("PLAN1.cif").Replace("#MEMBER 12", "#MEMBER 11|   #MEMBER 12")  ' Wall, which L*DF goes on, joins the assembly
        WriteFiles(files)
        Host.Load(ProjectDrawing("Empty.cpd"))
        Using form = StartForm()
            Run(form, ImportTdf, Path.Combine(Folder, "SITE.tdf"), "OKBtn", "OKBtn", "Cancel")
        End Using
        ' The project database gains an entry for each imported layer. The folder comes from the
        ' Layers alias, and the L*DF attribute is recorded as a mnem.
        Assert.Contains("layer 1 PLAN1" & vbLf & "  folder .\Layers" & vbLf & "  mnem L*DF plan1.fgb" & vbLf, Read("Empty.cpd"))
        Assert.Contains("layer 3 PLAN2", Read("Empty.cpd"))
        ' The DOORS assembly layer is stored in its parent's file, 1.LYR, and has no file of its
        ' own.
        Assert.Contains("layer 2 DOORS" & vbLf & "  type Assembly", Read("Layers/1.LYR"))
        ' The window file names each phase's layer by number and name. PLAN2 keeps number 3, with
        ' its unset status and pen filled in.
        Assert.Equal("phase 1 PLAN1|  status Editable|  pen 3|phase 3 PLAN2|  status Visible|  pen 2|  lstyle DASHED|" &
                     "  inc NOT NOTE*|  inc *|view 0 -5 25 15|", Read("Plans/GROUND_FLOOR.WND").Replace(vbLf, "|"))
        Assert.Contains("UPPER.WND", Read("Plans/SHEET1.WND"))

        Dim layer1 = Read("Layers/1.LYR")
        Host.Load(ProjectDrawing("Empty.cpd"))
        Using form = StartForm()
            ' Re-importing into the same project raises one clash per drawing, and each is
            ' answered Replace.
            Run(form, ImportTdf, Path.Combine(Folder, "SITE.tdf"), "OKBtn", "OKBtn", "ClashReplaceBtn", "ClashReplaceBtn", "Cancel")
        End Using
        ' The replaced layers come out identical, except that the assembly is now numbered 4
        ' instead of 2.
        Assert.Equal(layer1.Replace("layer 2 DOORS", "layer 4 DOORS"), Read("Layers/1.LYR"))
    End Sub

    <Fact>
    Public Sub ExportOnTheSingleFileSystemIsRefused()
        Host.Load("window Main" & vbLf)
        Using form = StartForm()
            ' No "set system project" line is loaded, so export is refused with no step used and
            ' no message box counted.
            Assert.Equal(0, Run(form, 2))
            Assert.Contains("cannot export a MAN file to TDF", StatusText(form))
        End Using
    End Sub

    <Fact>
    Public Sub ExportWritesATransferSetThatImportsIntoAnEmptyProjectAsTheSameLayersAssembliesAndWindows()
        Dim ground = "phase 1 Walls|  status Editable|  pen 4|phase 3 Doors|  status Hittable|  pen 1|  cstyle BOLD|" &
                     "  inc NOT TAG*|view -1 -2 30 20"
        ' Site has layers 1 and 3. The assembly layer GATE (2) lives inside 1.LYR, and Empty is a
        ' project with only the aliases.
        WriteFiles(New Dictionary(Of String, String) From {
            {"Site/Site.cpd", Aliases & "|layer 1 Walls|folder Layers|layer 3 Doors|folder Layers"},
            {"Site/Layers/1.LYR", "layer 1 Walls|  object 1 Wall|    prim 1 LINE SOLID 1|      pt 0 0 0 0|      pt 20 0 0 0.5|" &
                                  "  object 2 GATE|    attr RCount 1|layer 2 GATE|  type Assembly|  parent 1 2|  object 1 Post|    hook 4 0 0"},
            {"Site/Layers/3.LYR", "layer 3 Doors|  object 1 Door|    hook 5 0 0|    prim 1 TEXT STD 2|      pt 5 0 0 0|      text D1"},
            {"Site/Plans/Ground.WND", ground},
            {"Empty/Empty.cpd", Aliases}})
        Host.Load(ProjectDrawing("Site/Site.cpd"))
        ' Selects every entry of both export lists and then confirms.
        Dim chooseAll As Action(Of Form) =
            Sub(f)
                For Each list In {"WindowExportList", "LayerExportList"}
                    Dim box = DirectCast(f.Controls.Find(list, True)(0), ListBox)
                    For i = 0 To box.Items.Count - 1
                        box.SetSelected(i, True)
                    Next
                Next
                DirectCast(f.Controls.Find("ExportOKBtn", True)(0), Button).PerformClick()
            End Sub
        Using form = StartForm()
            Run(form, 2, "OKBtn", "OKBtn", chooseAll, Path.Combine(Folder, "SITE.tdf"))
        End Using
        ' Only the database layers become drawings, with upper-case .bif names. GATE travels
        ' inside WALLS.bif.
        Assert.Equal("drawing Walls WALLS.bif|drawing Doors DOORS.bif|window GROUND|", Read("SITE.tdf").Replace(vbLf, "|"))

        Host.Load(ProjectDrawing("Empty/Empty.cpd"))
        Using form = StartForm()
            Run(form, ImportTdf, Path.Combine(Folder, "SITE.tdf"), "OKBtn", "OKBtn", "Cancel")
        End Using
        ' The window file survives the round trip unchanged. The "|" at the end stands for the
        ' final line break WriteFiles added.
        Assert.Equal(ground & "|", Read("Empty/Plans/GROUND.WND").Replace(vbLf, "|"))
        ' The imported layer files match the originals once the L*DF attribute line added by the
        ' import is removed.
        Assert.Equal(Read("Site/Layers/1.LYR"), Read("Empty/Layers/1.LYR").Replace("    attr L*DF WALLS.bif" & vbLf, ""))
        Assert.Equal(Read("Site/Layers/3.LYR"), Read("Empty/Layers/3.LYR").Replace("    attr L*DF DOORS.bif" & vbLf, ""))
    End Sub
End Class

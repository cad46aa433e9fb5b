Imports System.IO
Imports System.Reflection
Imports Layer_Manager

''' <summary>
''' Drives Layer_Manager's FMain through its menus. It reads the results from the layer ListView,
''' the window TreeView, the status bar and the files under Folder.
''' </summary>
Public Class LayerManagerTests
    Private Shared ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "layer-manager-tests")

    ''' <summary>
    ''' Writes a project: Walls and Doors in phases, Old survey in none, Services owned; the window
    ''' aliases Plans (".\Plans", with a subfolder) and Survey ("Survey", a phase on link 9, which the
    ''' database lacks).
    ''' </summary>
    Private Shared Sub WriteProject()
        If Directory.Exists(Folder) Then Directory.Delete(Folder, True)
        ' File.WriteAllText does not create folders, so every subfolder is made first.
        For Each subfolder In {"Layers/Site", "Plans/Upper", "Survey"}
            Directory.CreateDirectory(Path.Combine(Folder, subfolder))
        Next
        ' Test.cpj points at the database through its Database line, while NoDatabase.cpj has
        ' none. Layer 5 sits in the Layers\Site subfolder, and only Walls (1) and Doors (2) are
        ' phases of the Plans windows.
        Dim files As New Dictionary(Of String, String) From {
            {"Test.cpj", "[Project]" & vbCrLf & "Database=.\Test.cpd" & vbCrLf},
            {"NoDatabase.cpj", "[Project]" & vbCrLf & "Name=Nothing here" & vbCrLf},
            {"Test.cpd", "layer 1 Walls" & vbLf & "label Outer walls" & vbLf & "folder Layers" & vbLf &
                         "layer 2 Doors" & vbLf & "label Swings" & vbLf & "folder Layers" & vbLf &
                         "layer 5 Old survey" & vbLf & "folder Layers\Site" & vbLf &
                         "layer 6 Services" & vbLf & "folder Layers" & vbLf & "owned 1" & vbLf &
                         "alias window Plans" & vbLf & "path .\Plans" & vbLf &
                         "alias window Survey" & vbLf & "path Survey" & vbLf},
            {"Plans/Ground.WND", "phase 1 Ground walls" & vbLf},
            {"Plans/Upper/First.WND", "phase 1 Upper walls" & vbLf & "phase 2 Upper doors" & vbLf},
            {"Survey/Site.WND", "phase 9 Trees" & vbLf},
            {"Layers/1.LYR", ""}, {"Layers/2.LYR", ""}, {"Layers/6.LYR", ""}, {"Layers/Site/5.LYR", ""}}
        For Each f In files
            ' Contents are written as given, with no "|" expansion as in the GDS tests.
            File.WriteAllText(Path.Combine(Folder, f.Key), f.Value)
        Next
    End Sub

    Private Shared Function Menu(form As FMain, top As Integer, item As Integer) As MenuItem
        Return form.Menu.MenuItems(top).MenuItems(item)
    End Function

    ''' <summary>
    ''' File > Open Project, the user picking the file in the dialog and pressing Open; returns what
    ''' Host.DialogTexts kept of the message boxes that followed it.
    ''' </summary>
    Private Shared Function Open(form As FMain, file As String) As List(Of String)
        ' OpenFileDialog1 is a non-public instance property. Presetting FileName means that
        ' pressing the dialog's accept button picks this file.
        Dim dialog = DirectCast(GetType(FMain).GetProperty("OpenFileDialog1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), OpenFileDialog)
        dialog.FileName = Path.Combine(Folder, file)
        ' This stays Nothing until the tick below sees the file dialog. After that, its timer
        ' answers the message boxes that follow until the menu handler returns.
        Dim answering As Timer = Nothing
        Dim picking As New Timer With {.Interval = 50}
        AddHandler picking.Tick, Sub()
                                     Dim shown = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal)
                                     If shown Is Nothing Then Exit Sub
                                     ' Picking stops first so that its accept press is never aimed
                                     ' at a later message box.
                                     picking.Stop()
                                     shown.AcceptButton.PerformClick()
                                     answering = Host.AnswerDialogs(form)
                                 End Sub
        picking.Start()
        Menu(form, 0, 0).PerformClick()
        answering.Stop()
        ' This is the shared list itself, which the next AnswerDialogs call clears. Callers must
        ' check it before opening again.
        Return Host.DialogTexts
    End Function

    Private Shared Function Layers(form As FMain) As List(Of String)
        Dim list = DirectCast(form.Controls.Find("layerList", True)(0), ListView)
        ' Each row is joined column by column, so the Doors row reads "Doors|No|Yes|Swings|2".
        Return list.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToList()
    End Function

    Private Shared Function Selected(form As FMain) As List(Of String)
        Dim list = DirectCast(form.Controls.Find("layerList", True)(0), ListView)
        Return list.SelectedItems.Cast(Of ListViewItem).Select(Function(i) i.Text).ToList()
    End Function

    ''' <summary>The window tree, a node a line, indented two spaces a level.</summary>
    Private Shared Function Tree(form As FMain) As List(Of String)
        Dim lines As New List(Of String)
        ' The lambda calls itself through the captured variable, which is already assigned when
        ' walk first runs. Nodes come out parent first, with two spaces more indent per level.
        Dim walk As Action(Of TreeNodeCollection, String) =
            Sub(nodes, indent)
                For Each n As TreeNode In nodes
                    lines.Add(indent & n.Text)
                    walk(n.Nodes, indent & "  ")
                Next
            End Sub
        walk(DirectCast(form.Controls.Find("wndList", True)(0), TreeView).Nodes, "")
        Return lines
    End Function

    Private Shared Function LayerFiles() As List(Of String)
        ' Paths are made relative with forward slashes and sorted ordinally, so the expected list
        ' does not depend on the platform's directory order.
        Return Directory.GetFiles(Path.Combine(Folder, "Layers"), "*", SearchOption.AllDirectories).
            Select(Function(f) f.Substring(Folder.Length + 1).Replace("\", "/")).OrderBy(Function(f) f, StringComparer.Ordinal).ToList()
    End Function

    <Fact>
    Public Sub OpenProjectListsTheLayersWithTheirMarksAndTheWindowTree()
        WriteProject()
        Using form As New FMain
            form.Show()
            Assert.Empty(Open(form, "Test.cpj"))
            Assert.Equal({"Doors|No|Yes|Swings|2", "Old survey|No|No||5", "Services|Yes|No||6", "Walls|No|Yes|Outer walls|1"}, Layers(form))
            ' Phases appear under their window file as "layer: #number:phase". The Survey phase on
            ' link 9 has no database layer, so it shows "Layer not in database".
            Assert.Equal({"Plans", "  Ground.WND", "    Walls: #1:Ground walls", "  Upper", "    First.WND",
                          "      Doors: #2:Upper doors", "      Walls: #1:Upper walls", "Survey", "  Site.WND", "    Layer not in database"},
                         Tree(form))
        End Using
    End Sub

    <Fact>
    Public Sub SelectUnusedTakesOnlyLayersNeitherOwnedNorReferencedAndClearDropsThem()
        WriteProject()
        Using form As New FMain
            form.Show()
            Open(form, "Test.cpj")
            Menu(form, 1, 1).PerformClick()
            ' Old survey is the only layer that is neither owned nor used by any phase.
            Assert.Equal({"Old survey"}, Selected(form))
            Menu(form, 1, 2).PerformClick()
            Assert.Empty(Selected(form))
        End Using
    End Sub

    <Fact>
    Public Sub DeleteSelectionOfADatabaseOpenedDirectlyRenamesOnlyTheUnusedLayersFile()
        WriteProject()
        Using form As New FMain
            form.Show()
            Open(form, "Test.cpd")
            Menu(form, 1, 1).PerformClick()
            Dim answering = Host.AnswerDialogs(form)
            ' With the database opened directly, deleting the selection shows no message box and
            ' keeps all four rows. Only Old survey's file is renamed, from 5.LYR to 5._YR.
            Menu(form, 1, 3).PerformClick()
            answering.Stop()
            Assert.Empty(Host.DialogTexts)
            Assert.Equal(4, Layers(form).Count)
        End Using
        Assert.Equal({"Layers/1.LYR", "Layers/2.LYR", "Layers/6.LYR", "Layers/Site/5._YR"}, LayerFiles())
    End Sub

    <Fact>
    Public Sub AProjectFileNamingNoDatabaseFailsEvenAfterAnotherProject()
        WriteProject()
        Using form As New FMain
            form.Show()
            Open(form, "Test.cpj")
            ' A project file with no Database line gives one message box and clears what the
            ' earlier project had shown.
            Assert.Single(Open(form, "NoDatabase.cpj"))
            Assert.Equal("Not open", DirectCast(form.Controls.Find("StatusBar1", True)(0), StatusBar).Panels(0).Text)
            Assert.Empty(Layers(form))
            Assert.Empty(Tree(form))
        End Using
    End Sub

    <Fact>
    Public Sub CloseProjectEmptiesTheListsAndExitClosesTheWindow()
        WriteProject()
        Using form As New FMain
            form.Show()
            Open(form, "Test.cpj")
            ' Close Project empties both lists and disables the second top-level menu. Exit then
            ' hides the form.
            Menu(form, 0, 1).PerformClick()
            Assert.Empty(Layers(form))
            Assert.Empty(Tree(form))
            Assert.False(form.Menu.MenuItems(1).Enabled)
            Menu(form, 0, 2).PerformClick()
            Assert.False(form.Visible)
        End Using
    End Sub
End Class

' Windows form that opens a project, lists its layers in layerList and the window files under its
' window aliases in wndList, and renames the layer files of rows the user selects as neither used
' nor owned. Opening (MenuItem2) resolves the database path and two base folders into shared
' fields, then runs BuildLayerList before BuildWindowList; the order matters because ScanWndLayers
' marks layerList rows as used while reading each window file, so those rows must already exist.
' Folder walking relies on ChDir, so the current directory is shared state that Tidy, the workers
' and MenuItem8 all change. MenuItem8 ends by running the refresh in MenuItem6.
Imports System.ComponentModel
Imports System.IO
Imports Dravarel.MGDS
Public Class FMain

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Database path passed to CF.DBOpen and the name lookups; empty means no project is open,
    ''' which MenuItem2 reports and MenuItem6 checks before rescanning.
    ''' </summary>
    Public projectDB As String = ""
    Public OpenProject As String = ""
    ''' <summary>
    ''' Folder of projectDB with its trailing backslash; relative window alias paths and MenuItem8's
    ''' layer folders are resolved against it.
    ''' </summary>
    Public cpd_dir As String = ""
    ''' <summary>
    ''' Folder of the chosen project file with its trailing backslash; Tidy resolves relative
    ''' database paths against it.
    ''' </summary>
    Public cpj_dir As String = ""
    Public wnd_dir As String = ""
    Public alias_dir As String = ""
    ''' <summary>
    ''' Handle from CF.DBOpen, set in BuildLayerList and reused by BuildWindowList and MenuItem8, so
    ''' BuildLayerList must run first; -1 until then.
    ''' </summary>
    Public dbid As Integer = -1
    ''' <summary>
    ''' Stays -1 when CF.QAliasOpen returns -1, in which case BuildWindowList adds no alias nodes.
    ''' </summary>
    Public aliasQuery As Integer = -1
    Public aliasName As String = ""
    Public aliasPath As String = ""
    ''' <summary>
    ''' expandable and physical are filled by CF.DBAliasDeref for each alias in turn.
    ''' </summary>
    Public expandable As Boolean = True
    Public physical As String = ""
    ''' <summary>
    ''' Counts .WND files across one whole window scan; BuildWindowList resets it.
    ''' </summary>
    Public fileCount As Integer = 0
    Public layerCount As Integer = 0


    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Dim i As Integer = 0
        Dim line As String = ""
        Dim result As DialogResult
        Try
            result = OpenFileDialog1.ShowDialog
            If result = DialogResult.Cancel Then Exit Sub
            OpenProject = OpenFileDialog1.FileName
            ' Walks to the last "\" or "/", so cpj_dir keeps its trailing "\". "C:\P\x.cpj" gives
            ' "C:\P\".
            i = InStr(1, Replace(OpenFileDialog1.FileName, "/", "\"), "\")
            Do While i <> 0
                ' After the loop i is 0, so the next InStr scan for cpd_dir below can reuse it.
                cpj_dir = Mid(OpenFileDialog1.FileName, 1, i)
                i = InStr(i + 1, Replace(OpenFileDialog1.FileName, "/", "\"), "\")
            Loop
            ' A name containing "cpj" in any case is read as a text project file; the first line
            ' with "Database=" gives the path after its 9-character key, so
            ' "Database=..\data\p.cpd" yields "..\data\p.cpd" for Tidy, while a "ConnectionString"
            ' line means the chosen file itself is the database. Any other file is taken as the
            ' database directly.
            If (InStr(LCase(OpenFileDialog1.FileName), "cpj") > 0) Then
                projectDB = ""
                Dim objStreamReader As StreamReader
                objStreamReader = New StreamReader(OpenProject)
                Do
                    line = objStreamReader.ReadLine()
                    If InStr(line, "Database=") > 0 Then
                        projectDB = Tidy(Mid(line, 10))
                        Exit Do
                    ElseIf InStr(line, "ConnectionString") > 0 Then
                        projectDB = OpenFileDialog1.FileName
                        Exit Do
                    End If
                Loop Until line Is Nothing
                objStreamReader.Close()
            Else
                projectDB = OpenFileDialog1.FileName
            End If
            StatusBarPanel1.Text = "Open project is " & OpenProject
            StatusBarPanel1.ToolTipText = OpenProject
            ' Both views are cleared before the empty check, so a failed open leaves them empty.
            layerList.Items.Clear()
            wndList.Nodes.Clear()
            If projectDB = "" Then
                OpenProject = "Not open"
                StatusBarPanel1.Text = OpenProject
                MsgBox("Failed to open project", MsgBoxStyle.OkOnly, "Layer Manager")
                Exit Sub
            End If
            ' Same walk as for cpj_dir; "C:\P\data\p.cpd" gives cpd_dir "C:\P\data\".
            i = InStr(1, Replace(projectDB, "/", "\"), "\")
            Do While i <> 0
                cpd_dir = Mid(projectDB, 1, i)
                i = InStr(i + 1, Replace(projectDB, "/", "\"), "\")
            Loop
            StatusBarPanel1.Text = "Status: Scanning for layers. Please wait."
            ' Layers first: the window scan marks rows of the layer list as used.
            BuildLayerList()
            StatusBarPanel1.Text = "Status: Scanning for windows. Please wait."
            BuildWindowList()
            MenuItem3.Enabled = True
            MenuItem5.Enabled = True
            MenuItem8.Enabled = False
            StatusBarPanel1.Text = "Open project is " & OpenProject
            StatusBarPanel1.ToolTipText = OpenProject
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Layer Manager")
        End Try
    End Sub

    Private Sub FMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' CF.Initialise runs before any other CF call; FMain_Closing pairs it with CF.Shutdown.
        CF.Initialise()
        MenuItem3.Enabled = False
        MenuItem5.Enabled = False
    End Sub

    Private Sub FMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        CF.Shutdown()
    End Sub

    ''' <summary>
    ''' Makes a path from the project file absolute against cpj_dir, leaving the current directory
    ''' changed. With cpj_dir "C:\A\P\": "..\d\x.cpd" keeps "\d\x.cpd", moves up to "C:\A" and gives
    ''' "C:\A\d\x.cpd"; ".\x.cpd" gives "C:\A\P\x.cpd"; "x.cpd" gives the same through the last
    ''' branch; "D:\x.cpd" is returned unchanged. On error the message is shown and the trimmed
    ''' input is returned.
    ''' </summary>
    Public Function Tidy(ByVal UnTidy As String) As String
        Try
            UnTidy = RTrim(UnTidy)
            If Mid(UnTidy, 1, 3) = "..\" Then
                Tidy = Mid(UnTidy, 3)
                ChDir(cpj_dir)
                ChDir("..")
                Tidy = CurDir() & Tidy
            ElseIf Mid(UnTidy, 1, 2) = ".\" Then
                Tidy = Mid(UnTidy, 2)
                ChDir(cpj_dir)
                ChDir(".")
                Tidy = CurDir() & Tidy
            ElseIf Mid(UnTidy, 2, 2) = ":\" Then
                Tidy = UnTidy
            Else
                ChDir(cpj_dir)
                ChDir(".")
                Tidy = CurDir() & "\" & UnTidy
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Layer Manager")
            Tidy = UnTidy
        End Try
    End Function

    ''' <summary>
    ''' Opens the database into dbid and adds one row per layer record. Columns are name, owned
    ''' (from CF.IsLayerOwned), used (starts "No" for ScanWndLayers to set), label and link number,
    ''' and the Tag "L" plus link number is the key ScanWndLayers matches on.
    ''' </summary>
    Private Sub BuildLayerList()
        layerCount = 0
        layerList.BeginUpdate()
        Try
            Dim qryID As Integer
            Dim layerName As String
            Dim layerLabel As String
            Dim linkNumber As Integer
            Dim li As ListViewItem
            dbid = CF.DBOpen(projectDB)
            qryID = CF.QLayerOpen(dbid, True, "*", "*")
            ' When the query has no first record, no rows are added and layerCount stays 0.
            If CF.QLayerMoveFirst(qryID) Then
                Do
                    If CF.QLayerHasCurrentRecord(qryID) Then
                        layerName = ""
                        layerLabel = ""
                        linkNumber = 0
                        CF.QLayerGetLinkNumber(qryID, linkNumber)
                        Dim lyrDir As String = ""
                        CF.QLayerGetFolder(qryID, lyrDir)
                        ' A record whose name or label lookup throws is skipped without a row and
                        ' is not counted.
                        Try
                            CF.GetLayerNameFromLink(projectDB, linkNumber, layerName)
                            CF.GetLayerLabelFromLink(projectDB, linkNumber, layerLabel)
                            layerCount += 1
                            StatusBarPanel2.Text = layerCount.ToString
                            StatusBarPanel2.ToolTipText = "Project has " & layerCount.ToString & " layers"
                            ' Image 3 marks an unused layer; ScanWndLayers switches used rows to
                            ' image 2.
                            li = layerList.Items.Add(layerName, 3)
                            li.Tag = "L" & linkNumber
                            If CF.IsLayerOwned(projectDB, linkNumber) Then
                                li.SubItems.Add("Yes")
                            Else
                                li.SubItems.Add("No")
                            End If
                            li.SubItems.Add("No")
                            li.SubItems.Add(layerLabel)
                            li.SubItems.Add(linkNumber)
                        Catch
                        End Try
                    End If
                Loop While CF.QLayerMoveNext(qryID)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Layer Manager")
        Finally
            ' Sorting and EndUpdate run even after an error, matching BeginUpdate above.
            layerList.Sorting = SortOrder.Ascending
            layerList.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Adds one top-level node per window alias, resolves the alias to a folder in wnd_dir, and
    ''' fills the node through BuildWindowListWorker.
    ''' </summary>
    Private Sub BuildWindowList()

        fileCount = 0
        Try
            aliasQuery = CF.QAliasOpen(dbid, True, "*", Dravarel.MGDS.AliasName.Window)
            If aliasQuery <> -1 Then
                CF.QAliasMoveLast(aliasQuery)
                If CF.QAliasMoveFirst(aliasQuery) Then
                    Dim tnaliasNode As TreeNode
                    Dim ndx As Integer
                    Do
                        If Not CF.QAliasHasCurrentRecord(aliasQuery) Then Exit Do
                        CF.QAliasGetName(aliasQuery, aliasName)
                        CF.QAliasGetPath(aliasQuery, aliasPath)
                        tnaliasNode = New TreeNode(aliasName)
                        tnaliasNode.ImageIndex = 0
                        tnaliasNode.SelectedImageIndex = 1
                        wndList.Nodes.Add(tnaliasNode)
                        CF.DBAliasDeref(dbid, aliasName, Dravarel.MGDS.AliasName.Window, expandable, physical)
                        ' A drive form such as "C:\W" or one whose second character is "\" such as
                        ' ".\W" counts as a full path; one starting with "." drops up to the first
                        ' "\" and joins cpd_dir, so ".\wnd" becomes cpd_dir & "wnd\". Empty means
                        ' cpd_dir itself, and a bare name such as "wnd" becomes cpd_dir & "wnd\".
                        If InStr(1, physical, ":") = 2 Or InStr(2, physical, "\") = 2 Then
                            If InStr(1, physical, ".") = 1 Then
                                ndx = InStr(1, physical, "\")
                                physical = Mid(physical, ndx + 1)
                                wnd_dir = cpd_dir & physical & "\"
                            Else
                                wnd_dir = physical & "\"
                            End If
                        ElseIf physical = "" Then
                            wnd_dir = cpd_dir
                        Else
                            wnd_dir = cpd_dir & physical & "\"
                        End If
                        BuildWindowListWorker(wnd_dir, tnaliasNode, 0)
                        ' The worker changed into wnd_dir, so this steps back up one level before
                        ' the next alias.
                        ChDir("..")
                    Loop While CF.QAliasMoveNext(aliasQuery)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Layer Manager")
        Finally
            ' The alias query is closed whether or not the walk finished.
            CF.QAliasClose(aliasQuery)
        End Try
    End Sub

    ''' <summary>
    ''' Recursive walk of dirName, which must end in "\" because names are appended straight to it.
    ''' Files come first, then folders; subfolders are gathered into parallel arrays whose index 0
    ''' is a placeholder and walked only after the Dir loop ends, because the argument-less Dir()
    ''' continues the most recent pattern and a nested walk would reset it.
    ''' </summary>
    Private Sub BuildWindowListWorker(ByVal dirName As String, _
            ByVal aliasNode As TreeNode, _
            ByVal level As Integer)
        Dim dirNum As Long
        Dim aryDirectory() As String
        Dim aryFolder() As TreeNode
        Dim myFolder As TreeNode
        Try
            Dim filePattern As String = ""
            Dim dirIndex As Integer = 0
            Dim myFile As String = ""
            Dim myNode As TreeNode
            ChDir(dirName)
            wndList.BeginUpdate()
            ' Look for files
            filePattern = dirName & "*.WND"
            ' Each match becomes a leaf tagged with its full path, and its phases are added under
            ' it by ScanWndLayers.
            myFile = Dir(filePattern, FileAttribute.Normal)
            Do While myFile <> ""
                If (myFile <> ".") And (myFile <> "..") Then
                    fileCount += 1
                    myNode = New TreeNode(myFile)
                    myNode.ImageIndex = 2
                    myNode.SelectedImageIndex = 2
                    myNode.Tag = dirName & myFile
                    aliasNode.Nodes.Add(myNode)
                    StatusBarPanel1.Text = "Status: Scanning " & filePattern & ". Please wait."
                    ScanWndLayers(dirName & myFile, myNode)
                End If
                myFile = Dir()
            Loop
            ' Look for folders
            dirIndex = 0
            filePattern = dirName & "*.*"
            ' Dir with FileAttribute.Directory also returns plain files, so GetAttr below keeps
            ' only folders.
            myFile = Dir(filePattern, FileAttribute.Directory)
            ReDim aryDirectory(0)
            aryDirectory(0) = ""
            ReDim aryFolder(0)
            myFolder = New TreeNode(myFile)
            Do While myFile <> ""
                If myFile <> "." And myFile <> ".." And _
                      myFile <> "pagefile.sys" Then
                    If (GetAttr(dirName & myFile) And FileAttribute.Directory) = FileAttribute.Directory Then
                        dirIndex = dirIndex + 1
                        ReDim Preserve aryDirectory(dirIndex)
                        aryDirectory(dirIndex) = myFile
                        myFolder = New TreeNode(myFile)
                        myFolder.ImageIndex = 0
                        myFolder.SelectedImageIndex = 1
                        aliasNode.Nodes.Add(myFolder)
                        ReDim Preserve aryFolder(dirIndex)
                        aryFolder(dirIndex) = myFolder
                    End If
                End If
                myFile = Dir()
            Loop
            For dirNum = 1 To dirIndex
                ' The child changed into its own folder, so ChDir("..") returns here before the
                ' next sibling.
                BuildWindowListWorker(dirName & aryDirectory(dirNum) & "\", aryFolder(dirNum), level + 1)
                ChDir("..")
            Next
            ReDim aryDirectory(0)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Layer Manager")
        Finally
            ' EndUpdate runs per call, pairing with the BeginUpdate of the same call.
            wndList.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Reads each phase of one window file into child nodes and marks the matching layer rows as
    ''' used. Layer "Roads" with link 12 and phase "P1" gives the node "Roads: #12:P1" and marks the
    ''' row tagged "L12".
    ''' </summary>
    Public Sub ScanWndLayers(ByVal wndFile As String, _
                ByVal wndNode As TreeNode)
        Dim itemString As String = ""
        Dim rowIndex As Integer
        Dim layerName As String = ""
        Dim layerTag As String = ""
        Dim phase As String = ""
        Dim linkNumber As Integer = 0
        Dim wdwFileId As Integer = 0
        Try
            wdwFileId = CF.OpenWndFile(wndFile)
            If CF.GetWndPhaseFirst(wdwFileId, linkNumber, phase) Then
                Dim phaseNode As TreeNode
                Dim count As Integer = 0
                Do
                    count += 1
                    Try
                        CF.GetLayerNameFromLink(projectDB, linkNumber, layerName)
                        itemString = layerName & ": #" & linkNumber.ToString & ":" & phase
                    Catch
                        itemString = "Layer not in database"
                    End Try
                    phaseNode = New TreeNode(itemString)
                    phaseNode.ImageIndex = 3
                    phaseNode.SelectedImageIndex = 3
                    ' Inserting at 0 places the phases in reverse of the order they are read.
                    wndNode.Nodes.Insert(0, phaseNode)
                    layerTag = "L" & linkNumber.ToString
                    ' Linear scan that stops at the first row with the same tag; a link with no
                    ' row changes nothing.
                    For rowIndex = 0 To layerList.Items.Count - 1
                        If layerList.Items(rowIndex).Tag = layerTag Then
                            layerList.Items(rowIndex).ImageIndex = 2
                            layerList.Items(rowIndex).SubItems.Item(2).Text = "Yes"
                            Exit For
                        End If
                    Next
                    ' Clearing the output values keeps one phase's values from reaching the next
                    ' node's text.
                    linkNumber = 0
                    phase = ""
                    layerName = ""
                    itemString = ""
                Loop While CF.GetWndPhaseNext(wdwFileId, linkNumber, phase)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Layer Manager")
        Finally
            ' The window file handle is closed even when reading throws.
            CF.CloseWndFile(wdwFileId)
        End Try
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        ' Closing the form raises FMain_Closing, which calls CF.Shutdown.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears the open project and both views; the folder fields and dbid keep their values until
    ''' the next open.
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        OpenProject = ""
        projectDB = ""
        StatusBarPanel1.Text = "No open project"
        StatusBarPanel1.ToolTipText = "No open project"
        layerList.Items.Clear()
        wndList.Nodes.Clear()
        MenuItem3.Enabled = False
        MenuItem5.Enabled = False
    End Sub

    ''' <summary>
    ''' Rebuilds both views for the open project with the form disabled; the Finally restores the
    ''' form and status text even after an error.
    ''' </summary>
    Private Sub MenuItem6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        Try
            If projectDB <> "" Then
                Me.Enabled = False
                layerList.Items.Clear()
                wndList.Nodes.Clear()
                ' Resets the current directory, which earlier walks leave pointing at the last
                ' folder visited.
                ChDir(cpj_dir)
                ChDir(".")
                StatusBarPanel1.Text = "Status: Scanning for layers. Please wait."
                BuildLayerList()
                StatusBarPanel1.Text = "Status: Scanning windows. Please wait."
                BuildWindowList()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Layer Manager")
        Finally
            Me.Enabled = True
            StatusBarPanel1.Text = "Open project is " & OpenProject
            StatusBarPanel1.ToolTipText = OpenProject
        End Try
    End Sub

    ''' <summary>
    ''' For each selected row whose used and owned columns both read "No", looks up the layer folder
    ''' by the link number in column 4, changes to cpd_dir and then that folder, and renames
    ''' "&lt;link&gt;.LYR" to "&lt;link&gt;._YR"; link 12 gives "12.LYR" to "12._YR". A rename error
    ''' ends the loop through the Catch, leaving earlier renames in place.
    ''' </summary>
    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        Try
            Dim linkNum As Integer
            Dim lyritm As ListViewItem
            Dim qryLnk As Integer
            Dim newName As String
            Dim oldName As String
            Dim delCnt As Integer = 0
            Dim delLst() As Integer
            Dim ndx As Integer
            With layerList.SelectedIndices
                For Each ndx In layerList.SelectedIndices
                    lyritm = layerList.Items(ndx)
                    System.Console.WriteLine(lyritm.SubItems(2).Text)
                    System.Console.WriteLine(lyritm.SubItems(1).Text)
                    If lyritm.Selected And lyritm.SubItems(2).Text Is "No" And lyritm.SubItems(1).Text Is "No" Then
                        qryLnk = CF.QLinkOpen(dbid, False)
                        CF.QLinkGetFolder(qryLnk, lyritm.SubItems(4).Text, alias_dir)
                        CF.QLinkClose(qryLnk)
                        ChDir(cpd_dir)
                        ChDir(alias_dir)
                        oldName = lyritm.SubItems(4).Text & ".LYR"
                        newName = lyritm.SubItems(4).Text & "._YR"
                        Rename(oldName, newName)
                        delCnt = delCnt + 1
                        ReDim Preserve delLst(delCnt)
                        delLst(delCnt - 1) = linkNum
                    End If
                Next
            End With
            ' The refresh runs at once and rebuilds both views, so layerCount below reflects the
            ' renames.
            MenuItem6.PerformClick()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Layer Manager")
        Finally
            MenuItem8.Enabled = False
            MenuItem9.Enabled = False
            MenuItem7.Enabled = True
            StatusBarPanel1.Text = "Open project is " & OpenProject
            StatusBarPanel1.ToolTipText = OpenProject
            StatusBarPanel2.Text = layerCount.ToString
            StatusBarPanel2.ToolTipText = "Project has " & layerCount.ToString & " layers"
            layerList.Focus()
        End Try

    End Sub

    ''' <summary>
    ''' Selects every row that is neither used nor owned and deselects the rest, enabling the rename
    ''' and clear items only when at least one row was selected.
    ''' </summary>
    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        Dim listCount As Integer
        Dim lyritm As ListViewItem
        Dim lyri As Integer
        Dim selectedCount As Integer = 0
        Try
            listCount = layerList.Items.Count
            For lyri = 0 To listCount - 1
                lyritm = layerList.Items(lyri)
                If lyritm.SubItems(2).Text Is "Yes" Or lyritm.SubItems(1).Text Is "Yes" Then
                    layerList.Items.Item(lyri).Selected = False
                Else
                    layerList.Items.Item(lyri).Selected = True
                    selectedCount = selectedCount + 1
                End If
            Next
            If selectedCount > 0 Then
                MenuItem8.Enabled = True
                MenuItem9.Enabled = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Layer Manager")
        Finally
            layerList.Focus()
            StatusBarPanel1.Text = "Number of selected layers is " & selectedCount
            StatusBarPanel1.ToolTipText = "Number of selected layers is " & selectedCount
        End Try

    End Sub

    ''' <summary>
    ''' Clears every selection and returns the menus to the state where MenuItem7 can select again.
    ''' </summary>
    Private Sub MenuItem9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        Dim listCount As Integer
        Dim lyri As Integer
        listCount = layerList.Items.Count
        For lyri = 0 To listCount - 1
            layerList.Items.Item(lyri).Selected = False
        Next
        MenuItem8.Enabled = False
        MenuItem9.Enabled = False
        MenuItem7.Enabled = True
        StatusBarPanel1.Text = "Open project is " & OpenProject
        StatusBarPanel1.ToolTipText = OpenProject
    End Sub

    ''' <summary>
    ''' After a click, deselects rows already marked used and counts the rest; owned rows stay
    ''' selected here, and MenuItem8 rechecks both columns before renaming.
    ''' </summary>
    Private Sub layerList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles layerList.Click
        Dim listCount As Integer
        Dim lyri As Integer
        Dim selectedCount As Integer = 0
        listCount = layerList.Items.Count
        For lyri = 0 To listCount - 1
            If layerList.Items(lyri).Selected Then
                If layerList.Items(lyri).SubItems(2).Text Is "Yes" Then
                    layerList.Items.Item(lyri).Selected = False
                Else
                    selectedCount = selectedCount + 1
                End If
            End If
        Next
        ' Both items are enabled even when the count is 0.
        MenuItem8.Enabled = True
        MenuItem9.Enabled = True
        StatusBarPanel1.Text = "Number of selected layers is " & selectedCount
        StatusBarPanel1.ToolTipText = "Number of selected layers is " & selectedCount
    End Sub
End Class

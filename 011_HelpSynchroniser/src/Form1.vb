' Shows help topics in step with the commands a host application starts and ends, whose events
' arrive through AxCadEvMgr601. On load the form enables that control, derives a .chm path from
' the program registered for .MAN files, and pushes the sync button. While sync is pushed, each
' CommandStart opens the context topic for its command id unless that id is already active. When a
' transparent command ends, the interrupted command's topic is shown again.
Imports AxCadevmgrLib60
Imports Microsoft.Win32

Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ' Main function
    '   Unlike VB6, VB.NET does not automatically genereate a Main function.
    '   We have to add our own.
    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(My.Forms.Form1)
    End Sub

    ''' <summary>
    ''' Indexes into ToolBar1.Buttons; index 3 is skipped, so the exit button is at index 4.
    ''' </summary>
    Const TBB_HS_SYNC As Short = 0
    Const TBB_HS_TRANSP As Short = 1
    Const TBB_HS_SEL As Short = 2
    Const TBB_HS_EXIT As Short = 4

    Public Const HH_DISPLAY_TOC As Short = &H1
    Public Const HH_DISPLAY_TOPIC As Short = &H0
    Public Const HH_HELP_CONTEXT As Short = &HF
    Public helpFile As String
    ''' <summary>
    ''' Ids of the commands whose topics are shown, with 0 meaning none; they stop repeated events
    ''' reopening the same topic.
    ''' </summary>
    Public activeCommand As Integer
    Public activeTransparent As Integer

    Declare Function HTMLHelp Lib "hhctrl.ocx" Alias "HtmlHelpA" (ByVal hWnd As Integer, ByVal lpHelpFile As String, ByVal wCommand As Short, ByVal dwData As Integer) As Long

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AxCadEvMgr601.Initialize = True

        'hide AxCadEvMgr601 - affects FindHelpFile
        AxCadEvMgr601.Visible = False

        activeCommand = 0
        activeTransparent = 0
        FindHelpFile()

        ToolBar1.Buttons(TBB_HS_SYNC).Pushed() = True
    End Sub

    Private Sub DoContextHelp(ByVal commandId As Integer)

        Try
            ' HH_HELP_CONTEXT opens the topic mapped to commandId, with no owner window; helpFile
            ' is Nothing if FindHelpFile found no path.
            HTMLHelp(0, helpFile, HH_HELP_CONTEXT, commandId)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub FindHelpFile()

        Dim keyname As String
        Dim fileType As String
        Dim p As Integer
        Dim i As Integer
        Dim openCommand As String
        Dim key As RegistryKey

        keyname = "Software\Classes\.MAN"
        ' The default value of .MAN names the file type whose open command holds the program path;
        ' a missing key leaves key Nothing and helpFile stays unset.
        key = Registry.LocalMachine.OpenSubKey(keyname, False)
        If key Is Nothing Then Exit Sub
        fileType = key.GetValue("")
        key.Close()

        keyname = fileType + "\shell\open\command"
        key = Registry.ClassesRoot.OpenSubKey(keyname, False)
        If key Is Nothing Then Exit Sub
        openCommand = key.GetValue("")
        key.Close()

        ' The match ignores case, and p is the position of the dot, so keeping p characters and
        ' appending "chm" turns C:\App\prog.exe into C:\App\prog.chm.
        p = InStr(1, openCommand, ".exe", CompareMethod.Text)
        If p > 0 Then
            helpFile = Mid(openCommand, 1, p)
            helpFile = helpFile + "chm"
            'strip out extra " if there
            i = InStr(1, helpFile, Chr(34))
            If i Then helpFile = Mid(helpFile, 2)
        End If

    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick

        ' Buttons are told apart by their Tag string, not their index.
        Dim key As String = e.Button.Tag

        Select Case key
            Case "hsSync"
                ' Turning sync off also disables the transparent and select toggles, since
                ' CommandStart ignores them while sync is off.
                If ToolBar1.Buttons(TBB_HS_SYNC).Pushed = True Then
                    ToolBar1.Buttons(TBB_HS_SYNC).Pushed = False
                    ToolBar1.Buttons(TBB_HS_TRANSP).Enabled = False
                    ToolBar1.Buttons(TBB_HS_SEL).Enabled = False
                Else
                    ToolBar1.Buttons(TBB_HS_SYNC).Pushed = True
                    ToolBar1.Buttons(TBB_HS_TRANSP).Enabled = True
                    ToolBar1.Buttons(TBB_HS_SEL).Enabled = True
                End If
            Case "hsTransp"
                If ToolBar1.Buttons(TBB_HS_TRANSP).Pushed = True Then
                    ToolBar1.Buttons(TBB_HS_TRANSP).Pushed = False
                Else
                    ToolBar1.Buttons(TBB_HS_TRANSP).Pushed = True
                End If
            Case "hsSelect"
                If ToolBar1.Buttons(TBB_HS_SEL).Pushed = True Then
                    ToolBar1.Buttons(TBB_HS_SEL).Pushed = False
                Else
                    ToolBar1.Buttons(TBB_HS_SEL).Pushed = True
                End If
            Case "hsExit"
                AxCadEvMgr601.Initialize = False
                End

        End Select
    End Sub

    Private Sub AxCadEvMgr601_CommandStart(ByVal sender As Object, ByVal e As AxCadevmgrLib60._DCadEvMgrEvents60_CommandStartEvent) Handles AxCadEvMgr601.CommandStart
        Dim commandId As Integer
        Dim bTransparent As Short
        Dim bSyncCmd As Boolean


        If ToolBar1.Buttons(TBB_HS_SYNC).Pushed = True Then
            bSyncCmd = True
        Else
            bSyncCmd = False
        End If

        If bSyncCmd Then
            commandId = e.commandId
            bTransparent = e.bTransparent
            ' A transparent command opens help only while the transparent toggle is pushed and its
            ' id differs from activeTransparent.
            If bTransparent = 1 And ToolBar1.Buttons(TBB_HS_TRANSP).Pushed And (commandId <> activeTransparent) Then
                activeTransparent = commandId
                DoContextHelp(commandId)
            ElseIf bTransparent = 0 AndAlso _
                    (Not (Not ToolBar1.Buttons(TBB_HS_SEL).Pushed And commandId = 7248) And _
                    (commandId <> activeCommand)) Then
                activeCommand = commandId
                DoContextHelp(commandId)
            End If

        End If

    End Sub

    Private Sub AxCadEvMgr601_CommandEnd(ByVal sender As Object, ByVal e As AxCadevmgrLib60._DCadEvMgrEvents60_CommandEndEvent) Handles AxCadEvMgr601.CommandEnd
        Dim commandId As Integer
        Dim bTransparent As Short

        commandId = e.commandId
        bTransparent = e.bTransparent


        ' When the transparent command that opened help ends, activeTransparent is reset so it can
        ' trigger again, and the interrupted command's topic is reopened if there is one.
        If (bTransparent = 1 And commandId = activeTransparent And activeTransparent <> 0) Then
            activeTransparent = 0
            If activeCommand <> 0 Then DoContextHelp(activeCommand)
        End If


    End Sub

End Class

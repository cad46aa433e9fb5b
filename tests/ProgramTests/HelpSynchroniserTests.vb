Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports Help_Synchroniser

''' <summary>
''' Help Synchroniser on the stand-ins: the host's command events come from the event file that
''' CADHOST_EVENTS names, and each topic opened is a line of the HTML Help stand-in on standard
''' output.
''' </summary>
Public Class HelpSynchroniserTests
    Private Const Events As String =
        "CommandStart 0 1001" & vbLf &
        "CommandStart 0 1001" & vbLf &
        "CommandStart 1 2002" & vbLf &
        "CommandEnd 1 2002" & vbLf &
        "CommandStart 0 7248" & vbLf &
        "CommandEnd 0 7248" & vbLf &
        "CommandStart 0 1003" & vbLf

    <DllImport("libc")>
    Private Shared Function dup(fd As Integer) As Integer
    End Function

    <DllImport("libc")>
    Private Shared Function dup2(fd As Integer, fd2 As Integer) As Integer
    End Function

    <DllImport("libc")>
    Private Shared Function close(fd As Integer) As Integer
    End Function

    ''' <summary>The open command of the file type that HKLM\Software\Classes\.MAN names.</summary>
    Private Shared Sub SetOpenCommand(command As String)
        Using key = Registry.LocalMachine.CreateSubKey("Software\Classes\.MAN")
            key.SetValue("", "HostDrawing")
        End Using
        Using key = Registry.ClassesRoot.CreateSubKey("HostDrawing\shell\open\command")
            key.SetValue("", command)
        End Using
    End Sub

    ''' <summary>Shows the form, whose Load switches the event manager on; no events yet.</summary>
    Private Shared Function StartForm(Optional openCommand As String = """C:\Host\host.exe"" ""%1""") As Form1
        Dim file As String = Path.Combine(Path.GetTempPath(), "cadhost-events.txt")
        IO.File.WriteAllText(file, Events)
        Environment.SetEnvironmentVariable("CADHOST_EVENTS", file)
        SetOpenCommand(openCommand)
        Dim form As New Form1
        form.Show()
        Return form
    End Function

    Private Shared Sub ClickTool(form As Form, tag As String)
        Dim bar = DirectCast(form.Controls.Find("ToolBar1", True)(0), ToolBar)
        Dim button = bar.Buttons.Cast(Of ToolBarButton).First(Function(b) tag.Equals(b.Tag))
        GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(bar, {New ToolBarButtonClickEventArgs(button)})
    End Sub

    ''' <summary>
    ''' Runs the form's messages for a second, so the host's events arrive, and returns the topics
    ''' opened meanwhile (standard output goes to a file for that time; a message box that opens is
    ''' closed).
    ''' </summary>
    Private Shared Function TopicsOpened(form As Form) As List(Of String)
        Dim file As String = Path.Combine(Path.GetTempPath(), "htmlhelp-output.txt")
        Dim answering = Host.AnswerDialogs(form)
        Dim saved As Integer = dup(1)
        Using output As New FileStream(file, FileMode.Create)
            dup2(output.SafeFileHandle.DangerousGetHandle().ToInt32(), 1)
            Dim until As Date = Date.Now.AddSeconds(1)
            Do While Date.Now < until
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            Loop
            dup2(saved, 1)
        End Using
        close(saved)
        answering.Stop()
        Return IO.File.ReadAllLines(file).Where(Function(l) l.StartsWith("HtmlHelp ")).ToList()
    End Function

    <Fact>
    Public Sub EachNewCommandOpensItsTopicInTheHelpFileBesideTheHost()
        Using form = StartForm()
            Assert.Equal({"HtmlHelp file=C:\Host\host.chm command=15 context=1001",
                          "HtmlHelp file=C:\Host\host.chm command=15 context=1003"}, TopicsOpened(form))
        End Using
    End Sub

    <Fact>
    Public Sub SynchronizeOffOpensNothing()
        Using form = StartForm()
            ClickTool(form, "hsSync")
            Assert.Empty(TopicsOpened(form))
        End Using
    End Sub

    <Fact>
    Public Sub TransparentCommandOpensItsTopicAndItsEndReopensTheInterruptedOne()
        Using form = StartForm()
            ClickTool(form, "hsTransp")
            Assert.Equal({"1001", "2002", "1001", "1003"}, TopicsOpened(form).Select(Function(l) l.Split("="c).Last()))
        End Using
    End Sub

    <Fact>
    Public Sub SelectionCommandOpensItsTopicOnlyWithSelectionCommandsPushed()
        Using form = StartForm()
            ClickTool(form, "hsSelect")
            Assert.Equal({"1001", "7248", "1003"}, TopicsOpened(form).Select(Function(l) l.Split("="c).Last()))
        End Using
    End Sub

    <Fact>
    Public Sub AnUpperCaseExeInTheOpenCommandStillGivesTheHelpFile()
        Using form = StartForm("""C:\Program Files\Host\HOST.EXE"" ""%1""")
            Assert.Equal("C:\Program Files\Host\HOST.chm", form.helpFile)
        End Using
    End Sub
End Class

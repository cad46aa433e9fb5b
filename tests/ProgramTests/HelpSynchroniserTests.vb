Imports System.IO
Imports System.Reflection
Imports Microsoft.Win32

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

    ''' <summary>
    ''' Seeds the registry, with another open command of the drawing file class if one is given,
    ''' and shows the form, whose Load finds the help file and switches the event manager on.
    ''' </summary>
    Private Shared Function StartForm(Optional openCommand As String = Nothing) As Help_Synchroniser.Form1
        Dim file As String = Path.Combine(Path.GetTempPath(), "cadhost-events.txt")
        IO.File.WriteAllText(file, Events)
        Environment.SetEnvironmentVariable("CADHOST_EVENTS", file)
        SeedRegistry()
        If openCommand IsNot Nothing Then
            Using key = Registry.ClassesRoot.OpenSubKey("HostFile100.Document\shell\open\command", True)
                key.SetValue("", openCommand)
            End Using
        End If
        Dim form As New Help_Synchroniser.Form1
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
        Dim answering = Host.AnswerDialogs(form)
        Dim output = Host.StandardOutputOf(Sub()
                                               Dim until As Date = Date.Now.AddSeconds(1)
                                               Do While Date.Now < until
                                                   Application.DoEvents()
                                                   Threading.Thread.Sleep(10)
                                               Loop
                                           End Sub)
        answering.Stop()
        Return output.Split({vbLf}, StringSplitOptions.None).Where(Function(l) l.StartsWith("HtmlHelp ")).ToList()
    End Function

    <Fact>
    Public Sub EachNewCommandOpensItsTopicInTheHelpFileBesideTheHost()
        Using form = StartForm()
            Assert.Equal({"HtmlHelp file=/opt/cadhost/cadhost.chm command=15 context=1001",
                          "HtmlHelp file=/opt/cadhost/cadhost.chm command=15 context=1003"}, TopicsOpened(form))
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
        SeedRegistry()
    End Sub

    <Fact>
    Public Sub WithoutTheDrawingFileClassTheFormStartsSynchronizingWithNoHelpFile()
        SeedRegistry()
        Registry.LocalMachine.DeleteSubKeyTree("Software\Classes\.MAN")
        Using form As New Help_Synchroniser.Form1
            form.Show()
            Assert.Null(form.helpFile)
            Assert.True(DirectCast(form.Controls.Find("ToolBar1", True)(0), ToolBar).Buttons(0).Pushed)
        End Using
        SeedRegistry()
    End Sub
End Class

Imports System.IO
Imports System.Runtime.InteropServices

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The host's stand-in for the tests: each test writes its drawing (and the user's answers) and
''' loads them with CadhostReset; dialogs that a program opens are answered and closed.
''' </summary>
Module Host
    <DllImport("mgdslink10.dll")>
    Private Function CadhostReset() As Integer
    End Function

    Public Sub Load(drawing As String, Optional input As String = "")
        Dim dir As String = Path.Combine(Path.GetTempPath(), "cadhost-tests")
        Directory.CreateDirectory(dir)
        File.WriteAllText(Path.Combine(dir, "drawing.txt"), drawing)
        File.WriteAllText(Path.Combine(dir, "input.txt"), input)
        Environment.SetEnvironmentVariable("CADHOST_DRAWING", Path.Combine(dir, "drawing.txt"))
        Environment.SetEnvironmentVariable("CADHOST_INPUT", Path.Combine(dir, "input.txt"))
        CadhostReset()
    End Sub

    <DllImport("libc")>
    Private Function dup(fd As Integer) As Integer
    End Function

    <DllImport("libc")>
    Private Function dup2(fd As Integer, fd2 As Integer) As Integer
    End Function

    <DllImport("libc")>
    Private Function close(fd As Integer) As Integer
    End Function

    ''' <summary>Imports the host's registry entries (stubs/registry/host.reg) through the regedit stand-in.</summary>
    Public Sub SeedRegistry()
        Dim hostReg = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/registry/host.reg"))
        Shell("regedit /I /S """ & hostReg & """", AppWinStyle.Hide, True)
    End Sub

    ''' <summary>What the process writes on standard output (where the stand-ins print) while work runs.</summary>
    Public Function StandardOutputOf(work As Action) As String
        Dim file As String = Path.GetTempFileName()
        Dim saved As Integer = dup(1)
        Using stream As New FileStream(file, FileMode.Create)
            dup2(stream.SafeFileHandle.DangerousGetHandle().ToInt32(), 1)
            Try
                work()
            Finally
                dup2(saved, 1)
                close(saved)
            End Try
        End Using
        Return IO.File.ReadAllText(file)
    End Function

    ''' <summary>The texts of the message boxes closed by AnswerDialogs.</summary>
    Public DialogTexts As New List(Of String)

    ''' <summary>
    ''' While the returned timer runs, each modal dialog that opens is closed with the next answer
    ''' and its text is kept in DialogTexts.
    ''' </summary>
    Public Function AnswerDialogs(main As Form, ParamArray answers As DialogResult()) As Timer
        DialogTexts.Clear()
        Dim queue As New Queue(Of DialogResult)(answers)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f IsNot main AndAlso f.Modal Then
                                       DialogTexts.Add(String.Join(" ", f.Controls.Cast(Of Control).Select(Function(c) c.Text)))
                                       f.DialogResult = If(queue.Count > 0, queue.Dequeue(), DialogResult.OK)
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    Public Function Click(form As Form, name As String) As Control
        Dim c As Control = form.Controls.Find(name, True)(0)
        DirectCast(c, Button).PerformClick()
        Return c
    End Function

    Public Function Items(form As Form, name As String) As List(Of String)
        Dim list As ListBox = DirectCast(form.Controls.Find(name, True)(0), ListBox)
        Return list.Items.Cast(Of Object).Select(Function(i) list.GetItemText(i)).ToList()
    End Function
End Module

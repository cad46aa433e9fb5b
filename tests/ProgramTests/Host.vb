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

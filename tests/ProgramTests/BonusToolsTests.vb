Imports System.IO
Imports System.Reflection
Imports Dravarel.MGDS

''' <summary>
''' Bonus Tools' actions, each run through FMain's own dispatch as "BonusTools.exe 1 &lt;action&gt;"
''' runs it, on a drawing and the user's answers that each test writes.
''' </summary>
Public Class BonusToolsTests
    ''' <summary>
    ''' BonusTools' forms, fields and methods are reached by name through reflection, so renaming
    ''' any of them breaks these tests only when they run.
    ''' </summary>
    Private Shared ReadOnly Program As Assembly = Assembly.Load("BonusTools")

    ''' <summary>
    ''' Object 13 holds y = x - 1 from (0, -1) to (4, 3) and y = -x - 1 from (0, -1) to (-4, 3), as
    ''' primitives 103 and 104; each point is x, y, z, bulge.
    ''' </summary>
    Private Const Tangents As String =
        "window Plan" & vbLf & "phase 1 1 status=Editable" & vbLf & "layer 1 Plan" & vbLf &
        "object 13 Tangents" & vbLf &
        "prim 103 LINE SOLID 1" & vbLf & "pt 0 -1 0 0" & vbLf & "pt 4 3 0 0" & vbLf &
        "prim 104 LINE SOLID 1" & vbLf & "pt 0 -1 0 0" & vbLf & "pt -4 3 0 0" & vbLf

    ''' <summary>A 2 by 2 square whose top side is a half circle bulging out, selected.</summary>
    Private Const Shape As String =
        "set selection 1/11/101" & vbLf & "window Plan" & vbLf & "units m 3" & vbLf & "phase 1 1 status=Editable" & vbLf &
        "layer 1 Plan" & vbLf & "object 11 Outline" & vbLf & "prim 101 LINE SOLID 1" & vbLf &
        "pt 0 0 0 0" & vbLf & "pt 2 0 0 0" & vbLf & "pt 2 2 0 1" & vbLf & "pt 0 2 0 0" & vbLf & "pt 0 0 0 0" & vbLf

    ''' <summary>
    ''' An open line of three straight spans, (10, 0) to (14, 0) to (14, 3) to (18, 3); Check,
    ''' Geometric, Match and Explode all use it.
    ''' </summary>
    Private Const Path As String =
        "window Plan" & vbLf & "phase 1 1 status=Editable" & vbLf & "layer 1 Plan" & vbLf &
        "object 12 Path" & vbLf & "prim 102 LINE SOLID 1" & vbLf &
        "pt 10 0 0 0" & vbLf & "pt 14 0 0 0" & vbLf & "pt 14 3 0 0" & vbLf & "pt 18 3 0 0" & vbLf

    ''' <summary>
    ''' What FMain_Load does with "&lt;exe&gt; &lt;session&gt; &lt;action&gt;" (no arguments: session
    ''' 0, action Create), without closing the test's process.
    ''' </summary>
    Private Shared Sub Run(action As String, Optional session As Integer = 1)
        ' Set before FMain is created, as a one-element array, so Dispatch_action works on the
        ' test's session; passing True to CreateInstance lets it call a non-public constructor.
        Program.GetType("BonusTools.MGlobals").GetField("MySessionId", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, New Integer() {session})
        Dim main As Form = DirectCast(Activator.CreateInstance(Program.GetType("BonusTools.FMain"), True), Form)
        Using main
            ' Exceptions from the action arrive wrapped in TargetInvocationException; Using
            ' disposes FMain even when one is thrown.
            main.GetType().GetMethod("Dispatch_action", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(main, {action})
        End Using
    End Sub

    ''' <summary>
    ''' Runs the action, answering each dialog it shows; returns their texts (a message box's
    ''' message, which Mono keeps in its field msgbox_text, or else the form's title).
    ''' </summary>
    Private Shared Function Answered(action As String, Optional session As Integer = 1, Optional answer As DialogResult = DialogResult.OK) As List(Of String)
        Dim texts As New List(Of String)
        ' Setting DialogResult on a modal form closes it and ends its ShowDialog, so each dialog
        ' returns the chosen answer.
        Dim answers = Answering(Sub(f)
                                      Dim message = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                      texts.Add(If(message Is Nothing, f.Text, CStr(message.GetValue(f))))
                                      f.DialogResult = answer
                                  End Sub)
        Run(action, session)
        ' The timer is stopped only once Run has returned, so every dialog the action opens is
        ' answered, and none after it.
        answers.Stop()
        Return texts
    End Function

    ''' <summary>What the host printed (what a person would see) while the action ran (answered).</summary>
    Private Shared Function Shown(action As String, ByRef texts As List(Of String), Optional session As Integer = 1) As String
        Dim replies As List(Of String) = Nothing
        ' A ByRef parameter cannot be used inside a lambda, so the texts pass through a local and
        ' are copied out afterwards.
        Dim text = Host.StandardOutputOf(Sub() replies = Answered(action, session))
        texts = replies
        Return text
    End Function

    ''' <summary>While the timer runs, each modal form that opens is handed to answer.</summary>
    Private Shared Function Answering(answer As Action(Of Form)) As Timer
        ' A Windows Forms timer ticks on the test's thread, and only while a message loop runs, so
        ' the answers come from inside each ShowDialog.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               ' ToList takes a copy first, because answering a form closes it and
                               ' changes OpenForms during the loop; FMain is not modal, so it is
                               ' never answered.
                               For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   answer(f)
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>Types the next text in each InputBox and presses OK.</summary>
    Private Shared Function Typing(ParamArray texts As String()) As Timer
        ' Each dialog takes the next queued text; once the queue is empty, later dialogs are only
        ' answered OK, and a dialog with no TextBox also gets just OK.
        Dim queue As New Queue(Of String)(texts)
        Return Answering(Sub(f)
                             Dim box = f.Controls.OfType(Of TextBox)().FirstOrDefault()
                             If box IsNot Nothing AndAlso queue.Count > 0 Then box.Text = queue.Dequeue()
                             f.DialogResult = DialogResult.OK
                         End Sub)
    End Function

    ''' <summary>
    ''' One primitive as the host returns it: its layer link, line style, colour and points.
    ''' </summary>
    Private Class Line
        Public Layer As Integer
        Public Style As String = ""
        Public Colour As Integer
        Public Points As New List(Of Double())   ' x, y, bulge

        Public Overrides Function ToString() As String
            ' Invariant formatting keeps the expected strings free of the culture's decimal sign;
            ' a straight two-point span reads "10 0 0, 14 0 0".
            Return String.Join(", ", Points.Select(Function(p) FormattableString.Invariant($"{p(0)} {p(1)} {p(2)}")))
        End Function
    End Class

    ''' <summary>The lines of the host's objects of that name, read through the wrapper.</summary>
    Private Shared Function Lines(objectName As String) As List(Of Line)
        ' The search opens its own Conversation, separate from the action's.
        Dim found As New List(Of Line)
        Dim cnv As New Conversation
        cnv.Start()
        Cad.SetEditObj("")
        Dim objects As New List(Of Integer())
        ' Matching objects' links are collected first and visited only after the scan has
        ' finished, so the selection calls below never run during ObjectScan and ObjectNext.
        If Cad.ObjectScan("A") Then
            Do
                Dim name As String = ""
                Cad.GetCurObjName(name)
                If name = objectName Then objects.Add({Cad.GetCurLayLink(), Cad.GetCurObjLink()})
            Loop While Cad.ObjectNext()
        End If
        For Each o In objects
            Cad.CurObject(o(0), o(1))
            ' The selection is reduced to this one object before its primitives are read through
            ' GetPriSelections.
            Cad.SelectObject()
            Cad.DeselectAll()
            Cad.SelectAdd()
            ' The array is sized from the selection count; an object with no primitives gives an
            ' empty array, and nothing is added.
            Dim sel(Cad.GetNumSelPrim() - 1) As Cad.PriTriple
            Cad.GetPriSelections(sel.Length, sel)
            For Each t In sel
                Dim line As New Line With {.Layer = t.llink}
                Cad.CurPrimitive(t.llink, t.vlink, t.plink)
                Cad.GetCurPriStyle(line.Style)
                ' Points are numbered from 1 up to GetCurPriNP.
                For i = 1 To Cad.GetCurPriNP()
                    Dim p, axis As Cad.Vector
                    Dim bulge As Double
                    Cad.GetCurPriPt(i, p)
                    Cad.GetCurPriBulge(i, axis, bulge)
                    line.Points.Add({p.x, p.y, bulge})
                Next
                Cad.ResetPrim()   ' the set colour becomes the primitive's
                ' Only the colour index is kept; the other outputs are passed 0 and ignored.
                Cad.GetSetColourEx(line.Colour, 0, 0, 0, 0)
                found.Add(line)
            Next
        Next
        cnv.Stop()
        Return found
    End Function

    <Fact>
    Public Sub CreateAddsTheToolbarWithOneButtonPerAction()
        Host.Load(Tangents)
        Dim texts As List(Of String) = Nothing
        ' Session 0 runs Create, which must show no dialog.
        Dim output As String = Shown("Create", texts, 0)
        Assert.Empty(texts)
        Assert.Contains("Toolbar ""Bonus Tools"" docked", output)
        ' The action name is the last word of each " runs: " line, so the buttons must be printed
        ' in this order.
        Dim actions = output.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Where(Function(l) l.Contains(" runs: ")).
            Select(Function(l) l.Substring(l.LastIndexOf(" "c) + 1))
        Assert.Equal({"Clouds", "Check", "PPP", "LLL", "Geometric", "Match", "Explode"}, actions)
    End Sub

    <Fact>
    Public Sub CloudsDrawsArcsBackspaceTakesTheLastBackAndEnterCloses()
        ' Picks at (0, 0) and (9, 9), Backspace drops (9, 9), then (2, 0) and (2, 2); (5, 5) is
        ' dropped too, then (0, 2), and Enter closes back to (0, 0). The expected line gives each
        ' span bulge 0.5, and the end point bulge 0.
        Host.Load("set defobjname Cloud" & vbLf & "window Plan" & vbLf & "phase 1 1 status=Editable" & vbLf & "layer 1 Plan" & vbLf,
                  "Mouse 0 0 0" & vbLf & "Mouse 9 9 0" & vbLf & "Backspace" & vbLf & "Mouse 2 0 0" & vbLf & "Mouse 2 2 0" & vbLf &
                  "Mouse 5 5 0" & vbLf & "Backspace" & vbLf & "Mouse 0 2 0" & vbLf & "Enter" & vbLf)
        Assert.Empty(Answered("Clouds"))
        Assert.Equal({"0 0 0.5, 2 0 0.5, 2 2 0.5, 0 2 0.5, 0 0 0"}, Lines("Cloud").Select(Function(l) l.ToString()))
    End Sub

    <Fact>
    Public Sub CloudsCancelledAtTheFirstPointPutsTheDefaultCursorBack()
        Host.Load("window Plan" & vbLf, "Escape" & vbLf)
        Dim texts As List(Of String) = Nothing
        ' Escape at the first pick must still restore the arrow cursor, and that must be the last
        ' thing printed.
        Assert.EndsWith("Cursor: the default arrow", Shown("Clouds", texts).TrimEnd())
    End Sub

    <Fact>
    Public Sub CheckRingsEachVertexAndBackspaceDeletesIt()
        ' The pick at (14, 0) on primitive 102, followed by Backspace, deletes that vertex,
        ' leaving three points. The rings are temporary lines that must leave no object named
        ' circle: behind.
        Host.Load(Path & "view 0 0 30 40" & vbLf, "Mouse 14 0 0 1 12 102 V" & vbLf & "Enter" & vbLf & "Backspace" & vbLf & "Enter" & vbLf & "Enter" & vbLf & "Escape" & vbLf)
        Dim texts As List(Of String) = Nothing
        Dim output As String = Shown("Check", texts)
        Assert.Empty(texts)
        Assert.Equal(8, output.Split({vbLf}, StringSplitOptions.None).Count(Function(l) l.StartsWith("Draw: ") AndAlso l.EndsWith(" in Temp/circle:")))
        Assert.Contains("Draw: to (14.5, 0, 0), bulge 1", output)
        Assert.Equal({"10 0 0, 14 3 0, 18 3 0"}, Lines("Path").Select(Function(l) l.ToString()))
        Assert.Empty(Lines("circle:"))
    End Sub

    ''' <summary>The parabola tangent to y = x - 1 at (2, 1) and to y = -x - 1 at (-2, 1) is y = x² / 4.</summary>
    Private Shared Sub AssertParabolaDrawn()
        ' The parabola is expected as the third line found, after the two tangent lines.
        Dim drawn = Lines("Tangents")
        Assert.Equal(3, drawn.Count)
        Dim points = drawn(2).Points
        ' The parabola has 33 points, running from the first tangent point (2, 1) to the second
        ' (-2, 1). Each point must satisfy y = x² / 4 to 9 places: slope x / 2 is 1 at x = 2 and
        ' -1 at x = -2, matching the two lines.
        Assert.Equal(33, points.Count)
        Assert.Equal({2.0, 1.0}, {Math.Round(points(0)(0), 9), Math.Round(points(0)(1), 9)})
        Assert.Equal({-2.0, 1.0}, {Math.Round(points(32)(0), 9), Math.Round(points(32)(1), 9)})
        Assert.All(points, Sub(p) Assert.Equal(p(0) * p(0) / 4, p(1), 9))
    End Sub

    <Fact>
    Public Sub ParabolaPPIsTangentToBothLinesAtThePickedPoints()
        Host.Load(Tangents, "Mouse 2 1 0 1 13 103 L" & vbLf & "Mouse -2 1 0 1 13 104 L" & vbLf)
        Assert.Empty(Answered("PPP"))
        AssertParabolaDrawn()
    End Sub

    <Fact>
    Public Sub ParabolaLLTakesTheTypedLengthsFromTheLinesCrossing()
        ' The picks fall elsewhere on the same two lines; the typed lengths 2 and 2 must give the
        ' same parabola that PPP draws from (2, 1) and (-2, 1).
        Host.Load(Tangents, "Mouse 1 0 0 1 13 103 L" & vbLf & "Mouse -3 2 0 1 13 104 L" & vbLf)
        Dim typed = Typing("2", "2")
        Run("LLL")
        typed.Stop()
        AssertParabolaDrawn()
    End Sub

    <Fact>
    Public Sub ParabolaLLRefusesALengthOfZero()
        Host.Load(Tangents, "Mouse 1 0 0 1 13 103 L" & vbLf)
        ' Once the first length is refused, the line count must stay at the two tangents.
        Dim typed = Typing("0")
        Run("LLL")
        typed.Stop()
        Assert.Equal(2, Lines("Tangents").Count)
    End Sub

    <Fact>
    Public Sub ParabolaOnParallelLinesSaysSoAndDrawsNothing()
        ' The second line becomes (0, -5) to (4, -1), slope 1, parallel to y = x - 1.
        Host.Load(Tangents.Replace("pt 0 -1 0 0" & vbLf & "pt -4 3 0 0", "pt 0 -5 0 0" & vbLf & "pt 4 -1 0 0"),
                  "Mouse 2 1 0 1 13 103 L" & vbLf & "Mouse 2 -3 0 1 13 104 L" & vbLf)
        Assert.Contains("Two lines are parallel." & vbCrLf & "Cannot create parabola.", Answered("PPP"))
        Assert.Equal(2, Lines("Tangents").Count)
    End Sub

    ''' <summary>Runs Geometric, presses Copy All on its form and returns the clipboard's lines.</summary>
    Private Shared Function GeometricCopied() As String()
        Dim copied As String = Nothing
        Dim copying = Answering(Sub(f)
                                      ' copied is set to "" before the click, so a later tick
                                      ' cannot press Copy All again; every later dialog is only
                                      ' answered OK.
                                      If copied Is Nothing Then
                                          copied = ""
                                          Host.Click(f, "cmdCopy")
                                          copied = Clipboard.GetText()
                                      End If
                                      f.DialogResult = DialogResult.OK
                                  End Sub)
        Run("Geometric")
        copying.Stop()
        Return copied.Split({vbCrLf}, StringSplitOptions.None)
    End Function

    ''' <summary>The first number after the label on a copied line.</summary>
    Private Shared Function Value(line As String) As Double
        ' Each label is padded to 20 characters, so the number starts at index 20 and runs to the
        ' next space.
        Return Double.Parse(line.Substring(20).Split(" "c)(0), Globalization.CultureInfo.InvariantCulture)
    End Function

    <Fact>
    Public Sub GeometricGivesTheAreaAndCentreOfAShapeWithAnArc()
        Host.Load(Shape)
        Dim copied = GeometricCopied()
        Assert.StartsWith("Area                ", copied(0))
        Assert.EndsWith(" sq m", copied(0))
        ' The 2 by 2 square gives 4, and the half circle of radius 1 gives π / 2.
        Assert.Equal(4 + Math.PI / 2, Value(copied(0)), 9)
        Assert.Equal("1 m/", copied(1).Substring(20, 4))
        ' x is 1 by symmetry. y weights the square's centre height 1 by its area 4, and the half
        ' circle's centroid 2 + 4 / (3π) by its area π / 2.
        Assert.Equal((4 * 1 + Math.PI / 2 * (2 + 4 / (3 * Math.PI))) / (4 + Math.PI / 2), Double.Parse(copied(1).Split("/"c)(1).Split(" "c)(0), Globalization.CultureInfo.InvariantCulture), 9)
        Assert.StartsWith("Moment of Inertia   ", copied(2))
    End Sub

    <Fact>
    Public Sub GeometricGivesIxOfAnArcOnAHorizontalChord()
        ' The replacement leaves an arc with bulge 0.5 from (0, 0) to (2, 0), closed by the
        ' straight span back to (0, 0).
        Host.Load(Shape.Replace("pt 0 0 0 0" & vbLf & "pt 2 0 0 0" & vbLf & "pt 2 2 0 1" & vbLf & "pt 0 2 0 0", "pt 0 0 0 0.5" & vbLf & "pt 2 0 0 0"))
        Dim copied = GeometricCopied()
        Assert.Equal(0.0121, Value(copied(2)), 4)
    End Sub

    <Fact>
    Public Sub GeometricAsksBeforeUsingALineWhoseArcsCrossButNotForArcsMeetingAtAVertex()
        ' Two arcs meet only at the shared vertex (27, 3), so the only dialog is the properties
        ' form, with no question.
        Host.Load(Shape.Replace("pt 0 0 0 0" & vbLf & "pt 2 0 0 0" & vbLf & "pt 2 2 0 1" & vbLf & "pt 0 2 0 0" & vbLf & "pt 0 0 0 0",
                                "pt 20 0 0 0.3" & vbLf & "pt 27 3 0 0.5" & vbLf & "pt 22 8 0 0" & vbLf & "pt 18 5 0 0" & vbLf & "pt 20 0 0 0"))
        Assert.Equal({"GEOMETRIC PROPERTIES"}, Answered("Geometric"))
        ' The arcs become half circles of radius 2 on the chords y = 0 and y = -2, which lie only
        ' 2 apart, so the action asks first; No stops it there.
        Host.Load(Shape.Replace("pt 2 0 0 0" & vbLf & "pt 2 2 0 1" & vbLf & "pt 0 2 0 0", "pt 4 0 0 0" & vbLf & "pt 4 -2 0 1" & vbLf & "pt 0 -2 0 0").
                  Replace("pt 0 0 0 0" & vbLf & "pt 4", "pt 0 0 0 1" & vbLf & "pt 4"))
        Assert.Contains("Include Self-Intersected line" & vbCrLf & "Continue?", Answered("Geometric", answer:=DialogResult.No))
    End Sub

    <Fact>
    Public Sub GeometricRefusesAnOpenLine()
        ' The selected line is Path, which does not close.
        Host.Load(Path & "set selection 1/12/102" & vbLf)
        Assert.Contains("Not a closed line", Answered("Geometric"))
    End Sub

    <Fact>
    Public Sub MatchGivesEachDestinationTheSourcesLayerColourAndStyleThenRestoresTheSetStyles()
        ' Kerb's primitive 201 on layer 2 is dashed with colour 3; the set line style starts as
        ' SOLID.
        Host.Load(Path & "set colour 1 0 0 0 255" & vbLf & "set linestyle SOLID" & vbLf &
                  "phase 2 2 status=Editable" & vbLf & "layer 2 Kerbs" & vbLf & "object 21 Kerb" & vbLf &
                  "prim 201 LINE DASHED 3" & vbLf & "pt 0 10 0 0" & vbLf & "pt 10 10 0 0" & vbLf,
                  "Mouse 5 10 0 2 21 201 L" & vbLf & "Enter" & vbLf & "Mouse 12 0 0 1 12 102 L" & vbLf & "Escape" & vbLf)
        Assert.Equal({"Match Properties"}, Answered("Match"))
        Dim cnv As New Conversation
        cnv.Start()
        Dim style As String = ""
        Cad.GetSetLineStyle(style)
        cnv.Stop()
        Assert.Equal("SOLID", style)
        Dim moved = Lines("Path").Single()
        ' The destination moves to the source's layer 2 and takes colour 3 and the DASHED style,
        ' while the set style is restored to SOLID.
        Assert.Equal({2, 3}, {moved.Layer, moved.Colour})
        Assert.Equal("DASHED", moved.Style)
    End Sub

    <Fact>
    Public Sub ExplodeSplitsEachPickedLineIntoItsSpansAndRemovesTheTemporaryCopy()
        ' A second object named Path is added, with an arc span of bulge 0.5 followed by a
        ' straight one; each picked line splits into its spans, and each span keeps its own bulge.
        Host.Load(Path & "object 14 Path" & vbLf & "prim 104 LINE SOLID 1" & vbLf & "pt 20 0 0 0.5" & vbLf & "pt 24 0 0 0" & vbLf & "pt 24 4 0 0" & vbLf,
                  "Mouse 14 0 0 1 12 102 V" & vbLf & "Mouse 24 0 0 1 14 104 V" & vbLf & "Escape" & vbLf)
        Assert.Empty(Answered("Explode"))
        Assert.Equal({"10 0 0, 14 0 0", "14 0 0, 14 3 0", "14 3 0, 18 3 0", "20 0 0.5, 24 0 0", "24 0 0, 24 4 0"}, Lines("Path").Select(Function(l) l.ToString()))
        ' The temporary copy must not survive as an object named temp:.
        Assert.Empty(Lines("temp:"))
    End Sub
End Class

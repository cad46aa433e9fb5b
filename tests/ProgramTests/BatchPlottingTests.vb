Imports System.Reflection
Imports Batch_Plotting
Imports Dravarel.MGDS

''' <summary>
''' Each test loads a drawing and host settings into Host, starts Form2 with StartForm, and reads or
''' writes the program's Batch_Plotting.Globals fields by reflection, because those fields are
''' non-public and static.
''' </summary>
Public Class BatchPlottingTests
    ''' <summary>
    ''' Every line ends in vbLf, so further settings can be appended straight after it, as the
    ''' printer setup test does when it adds orientation, length, width and resolution.
    ''' </summary>
    Private Const ColourPrinter As String =
        "set title Stand-in host - tests" & vbLf &
        "set plot.printername Office laser" & vbLf &
        "set plot.papersize A4" & vbLf &
        "set plot.colour colour" & vbLf

    ''' <summary>Form2 as the program starts it, with no options from an earlier run.</summary>
    Private Shared Function StartForm() As Form2
        ' Globals are static, so a value left by an earlier test would still be there; plotOptions
        ' is cleared, and the cancel test relies on it staying Nothing.
        SetGlobal("plotOptions", Nothing)
        Dim form As New Form2
        ' Answering runs while Show runs, and the assertion below fails if any dialog text was
        ' recorded, so Form2 must start without showing a dialog.
        Dim answering = Host.AnswerDialogs(form)
        form.Show()
        answering.Stop()
        Assert.Empty(Host.DialogTexts)
        Return form
    End Function

    Private Shared Function GlobalField(name As String) As FieldInfo
        ' Assembly.GetType and GetField return Nothing for a name they don't find, so a misspelt
        ' global fails in GetValue or SetValue with a NullReferenceException rather than at
        ' compile time.
        Return GetType(Form2).Assembly.GetType("Batch_Plotting.Globals").GetField(name, BindingFlags.NonPublic Or BindingFlags.Static)
    End Function

    Private Shared Function GetGlobal(name As String) As Object
        Return GlobalField(name).GetValue(Nothing)
    End Function

    Private Shared Sub SetGlobal(name As String, value As Object)
        GlobalField(name).SetValue(Nothing, value)
    End Sub

    Private Shared Function Find(Of T As Control)(form As Form, name As String) As T
        ' Searches child controls at every depth and takes the first match; a missing name throws
        ' IndexOutOfRangeException, and a control of another type throws InvalidCastException.
        Return DirectCast(form.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' With printer, paper and colour set, the labels show them and black and white stays clear;
    ''' with only monochrome set, both labels read "Not known" and the box is ticked.
    ''' </summary>
    <Theory>
    <InlineData(ColourPrinter, "Printer name: Office laser", "Paper size: A4", False)>
    <InlineData("set plot.colour monochrome", "Printer name: Not known", "Paper size: Not known", True)>
    Public Sub LoadShowsTheHostsPrinterAndTicksBlackAndWhiteUnlessItPrintsInColour(drawing As String, printer As String, paper As String, mono As Boolean)
        Host.Load(drawing)
        Using form = StartForm()
            Assert.Equal(printer, Find(Of Label)(form, "Label1").Text)
            Assert.Equal(paper, Find(Of Label)(form, "Label2").Text)
            Assert.Equal(mono, Find(Of CheckBox)(form, "ChkMono").Checked)
            ' plotMono must follow the check box.
            Assert.Equal(mono, GetGlobal("plotMono"))
        End Using
    End Sub

    <Fact>
    Public Sub PrinterSetupWithOkReadsTheHostsPlotSettingsAndShowsTheFormAgain()
        Host.Load("set plot.printername Office laser" & vbLf & "set plot.papersize A4")
        Using form = StartForm()
            ' The printer the user picks in the host's plot dialog, and the OK that closes it.
            Host.Load(ColourPrinter.Replace("Office laser", "Plotter").Replace("A4", "A1") &
                      "set plot.orientation Landscape" & vbLf & "set plot.length 841" & vbLf &
                      "set plot.width 594" & vbLf & "set plot.resolution 300", "OK")
            ' The second argument to Host.Load above is the host's reply, so the plot dialog
            ' opened by BtnPrintSetup closes with OK; the form must then be visible again, with
            ' labels and globals re-read from the new settings.
            Dim answering = Host.AnswerDialogs(form)
            Host.Click(form, "BtnPrintSetup")
            answering.Stop()
            Assert.Empty(Host.DialogTexts)
            Assert.True(form.Visible)
            Assert.Equal("Printer name: Plotter", Find(Of Label)(form, "Label1").Text)
            Assert.Equal("Paper size: A1", Find(Of Label)(form, "Label2").Text)
            Assert.Equal(PaperOrient.Landscape, GetGlobal("plotOrient"))
            ' The literals box as Integer, so the three globals must hold Integer values for the
            ' arrays to compare equal.
            Assert.Equal(New Object() {841, 594, 300}, New Object() {GetGlobal("plotLength"), GetGlobal("plotWidth"), GetGlobal("plotQuality")})
            Assert.Equal(True, GetGlobal("plotColour"))
        End Using
    End Sub

    <Fact>
    Public Sub SubmitBuildsTheOptionsTextAndBatchTimeAndCloses()
        Host.Load(ColourPrinter)
        Using form = StartForm()
            Find(Of RadioButton)(form, "RadioButton4").Checked = True
            Find(Of TextBox)(form, "TextBoxScale").Text = "0.25"
            Find(Of CheckBox)(form, "ChkRasterize").Checked = True
            Find(Of NumericUpDown)(form, "NumericUpDown1").Value = 7
            Find(Of CheckBox)(form, "ChkCutMarks").Checked = True
            Find(Of DateTimePicker)(form, "DateTimePicker1").Value = #1/2/2027 3:04:00 AM#
            Host.Click(form, "BtnSubmit")
            ' RadioButton4 enables TextBoxScale (see NonNumericOtherScaleIsPutBack), so the typed
            ' 0.25 becomes the scale; blackandwhite is false because ColourPrinter prints in
            ' colour, and the options keep this fixed order.
            Assert.Equal("scale=0.25 blackandwhite=false rasterize=true resolution=7 cutmarks=true fillpage=false", GetGlobal("plotOptions"))
            Assert.Equal(0.25, GetGlobal("plotScale"))
            ' BatchTime takes the picker's value exactly.
            Assert.Equal(#1/2/2027 3:04:00 AM#, GetGlobal("BatchTime"))
            Assert.True(form.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub CancelLeavesTheOptionsTextAndScaleAsTheyWereAndCloses()
        Host.Load("set plot.colour monochrome")
        Using form = StartForm()
            ' plotScale is set after the form has started, so finding 1.0 afterwards shows that
            ' Cancel wrote no scale, despite the radio button and fill page changes.
            SetGlobal("plotScale", 1.0)
            Find(Of RadioButton)(form, "RadioButton3").Checked = True
            Find(Of CheckBox)(form, "ChkFillPage").Checked = True
            Host.Click(form, "BtnCancel")
            Assert.Null(GetGlobal("plotOptions"))
            Assert.Equal(1.0, GetGlobal("plotScale"))
            Assert.True(form.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub NonNumericOtherScaleIsPutBack()
        Host.Load(ColourPrinter)
        Using form = StartForm()
            Find(Of RadioButton)(form, "RadioButton4").Checked = True
            Dim scale = Find(Of TextBox)(form, "TextBoxScale")
            Assert.True(scale.Enabled)
            scale.Text = "0.25"
            ' The trailing x makes the text non-numeric, so the form puts back the last numeric
            ' text, and plotScale keeps the value it took from that text.
            scale.Text = "0.25x"
            Assert.Equal("0.25", scale.Text)
            Assert.Equal(0.25, GetGlobal("plotScale"))
        End Using
    End Sub
End Class

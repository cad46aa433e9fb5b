' A plot options dialog that reads the CAD printer setup through an MGDS conversation and shows
' it. It also loads a space-separated plotOptions string into its controls, and on Submit writes
' the choices back to plotOptions, plotScale, plotMono and BatchTime. Those variables are declared
' outside this class, so the caller reads them after the form closes. Each block of CAD calls
' opens its own Conversation, starts it before any Cad call, and stops it in Finally so it is
' released even when an ApiException is shown.
Imports Dravarel
Imports Dravarel.MGDS
Public Class Form2
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub Form2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim conv As New MGDS.Conversation()


        'MGDS Code-----------------------------------------------------------
        Try
            conv.Start()

            Dim printName As String = ""
            Dim paper As String = ""
            Dim colour As String = ""

            'Printer Setup
            Cad.GetPrinterSetup("printername", printName)
            ' An empty reply from GetPrinterSetup is shown as "Not known" rather than leaving the
            ' label blank after the colon.
            If printName = "" Then printName = "Not known"
            Me.Label1.Text = "Printer name: " & printName

            Cad.GetPrinterSetup("papersize", paper)
            If paper = "" Then paper = "Not known"
            Me.Label2.Text = "Paper size: " & paper

            Cad.GetPrinterSetup("colour", colour)
            Console.WriteLine(colour)
            ' Only the exact reply "colour" selects colour plotting; any other reply, including an
            ' empty one, sets monochrome.
            If colour = "colour" Then
                Me.ChkMono.Checked = False
                plotMono = False
            Else
                Me.ChkMono.Checked = True
                plotMono = True
            End If

        Catch ex As Dravarel.MGDS.ApiException
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            conv.Stop()
        End Try

        'End of MGDS code----------------------------------------------------

        Me.DateTimePicker1.Format = DateTimePickerFormat.Custom
        Me.DateTimePicker1.CustomFormat = "ddd dd MMM yyyy HH:mm"

        ' Disabled by default. It is enabled only when RadioButton4 becomes checked, which happens
        ' either below while parsing a custom scale or when the user selects it.
        Me.TextBoxScale.Enabled = False


        ' This part splits the plotOptions and displays them

        Console.WriteLine(plotOptions)

        ' "scale=1" alone is 7 characters, so a string holding only a scale token is not parsed
        ' and the controls keep their designer defaults.
        If (Len(plotOptions) > 7) Then

            Dim scaleStart As Integer = 0

            'get scale
            scaleStart = InStr(plotOptions, "scale=")
            ' Takes the text from the scale token up to just before the first space. For
            ' "scale=0.5 blackandwhite=true", scaleStart is 1 and the first space is at 10, so the
            ' length is 9 and the result is "scale=0.5".
            Dim plotScaleSt As String = Mid(plotOptions, scaleStart, InStr(plotOptions, " ", CompareMethod.Binary) - 1)

            If plotScaleSt = "scale=1" Then
                Me.RadioButton1.Checked = True
            ElseIf plotScaleSt = ("scale=0.5") Then
                Me.RadioButton2.Checked = True
            ElseIf plotScaleSt = ("scale=fit") Then
                Me.RadioButton3.Checked = True
            Else
                ' Checking RadioButton4 raises its CheckedChanged handler, which enables
                ' TextBoxScale. Mid from position 7 strips "scale=", so "scale=2.5" puts "2.5" in
                ' the box.
                Me.RadioButton4.Checked = True
                Me.TextBoxScale.Text = Mid(plotScaleSt, 7)
            End If

            ' Setting Checked raises ChkRasterize_CheckedChanged, which enables or disables
            ' NumericUpDown1 to match.
            If InStr(plotOptions, "rasterize=true") > 0 Then Me.ChkRasterize.Checked = True Else Me.ChkRasterize.Checked = False

            scaleStart = 0
            plotScaleSt = ""

            'get resolution number
            scaleStart = InStr(plotOptions, "resolution=")
            If (scaleStart > 0) Then
                ' The text is cut at "resolution=" first so that the following InStr finds the
                ' space after the number, not the first space in the whole string.
                plotScaleSt = Mid(plotOptions, scaleStart)
                ' For "resolution=300 cutmarks=true" the space is at 15, so the length is 14 and
                ' the result is "resolution=300". Mid from 12 then leaves "300". GetPlotOptions
                ' always writes a cutmarks token after resolution, so a space follows it.
                plotScaleSt = Mid(plotOptions, scaleStart, InStr(plotScaleSt, " ", CompareMethod.Binary) - 1)
                plotScaleSt = Mid(plotScaleSt, 12)
                Me.NumericUpDown1.Value = CInt(plotScaleSt)
            End If

            If InStr(plotOptions, "cutmarks=true") > 0 Then Me.ChkCutMarks.Checked = True Else Me.ChkCutMarks.Checked = False

            If InStr(plotOptions, "fillpage=true") > 0 Then Me.ChkFillPage.Checked = True Else Me.ChkFillPage.Checked = False

        End If


    End Sub


    Private Sub BtnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSubmit.Click
        GetPlotOptions()

        ' GetPlotOptions runs first so that plotOptions and plotScale are written before the form
        ' closes and the caller reads them.
        BatchTime = Me.DateTimePicker1.Value

        Me.Close()
    End Sub

    Private Sub BtnPrinterSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrintSetup.Click
        ' This displays the default MGDS printer dialog.
        ' It also hides this from view whilst the default dialog is open.
        Me.Hide()
        PrintSetup(plotOrient, plotLength, plotWidth, plotQuality, plotColour)
        Me.Show()
    End Sub

    Private Sub ChkMono_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkMono.CheckedChanged
        ' Keeps plotMono in step with the box right away. This also fires when Form2_Load sets
        ' Checked.
        If Me.ChkMono.CheckState = CheckState.Checked Then
            plotMono = True
        Else : plotMono = False
        End If
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        Me.TextBoxScale.Enabled = False


    End Sub


    Private Sub TextBoxScale_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxScale.TextChanged
        Try
            ' Invalid text makes CDbl throw, and that includes an emptied box. The catch puts back
            ' the last good plotScale. This raises TextChanged again, which then parses cleanly.
            ' The caret is moved to the end so typing continues after the restored value.
            plotScale = CDbl(Me.TextBoxScale.Text)
        Catch ex As Exception
            Me.TextBoxScale.Text = plotScale
            Me.TextBoxScale.SelectionStart = Me.TextBoxScale.TextLength
        End Try
    End Sub

    Private Sub ChkRasterize_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkRasterize.CheckedChanged
        If Me.ChkRasterize.CheckState = CheckState.Checked Then
            Me.NumericUpDown1.Enabled = True

        Else
            Me.NumericUpDown1.Enabled = False

        End If
    End Sub

    Friend Sub PrintSetup(ByRef plotOrient As PaperOrient, ByRef plotLength As Integer, ByRef plotWidth As Integer, ByRef plotQuality As Integer, ByRef plotColour As Boolean)
        'This displays MGDS printer dialog and updates the form with the latest values

        Dim title As String = ""
        Dim conv As New MGDS.Conversation()

        Try
            conv.Start()

            ' AppActivate brings the CAD window, found by its title, to the front before its plot
            ' setup dialog opens.
            MGDS.Cad.GetTitle(title)
            AppActivate(title)

            MGDS.Cad.PlotSetup()

            ' GetPlotSettings fills all five ByRef values. Straight afterwards, plotColour is
            ' replaced by the printer setup's colour reply, using the same "colour" test as
            ' Form2_Load.
            MGDS.Cad.GetPlotSettings(plotOrient, plotLength, plotWidth, plotQuality, plotColour)
            Dim colour As String = ""
            MGDS.Cad.GetPrinterSetup("colour", colour)
            plotColour = (colour = "colour")


            Dim printName As String = ""
            MGDS.Cad.GetPrinterSetup("printername", printName)
            Me.Label1.Text = "Printer name: " & printName

            Dim paper As String = ""
            MGDS.Cad.GetPrinterSetup("papersize", paper)
            Me.Label2.Text = "Paper size: " & paper

        Catch ex As ApiException
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            conv.Stop()
        End Try
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        ' Cancel leaves plotOptions as it was; only Submit builds it from the controls.
        Me.Close()
    End Sub

    Private Sub RadioButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        Me.TextBoxScale.Enabled = False
    End Sub

    'Button RadioButton2
    Private Sub RadioButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        Me.TextBoxScale.Enabled = False
    End Sub

    'Button RadioButton3
    Private Sub RadioButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.Click
        Me.TextBoxScale.Enabled = False
    End Sub

    'Button RadioButton4
    Private Sub RadioButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.Click
        ' Only the custom scale option allows typing a scale.
        Me.TextBoxScale.Enabled = True

    End Sub


    ''' <summary>
    ''' Produces tokens in a fixed order: scale, blackandwhite, then optionally rasterize and
    ''' resolution, then cutmarks and fillpage. For example: "scale=0.5 blackandwhite=true
    ''' rasterize=true resolution=300 cutmarks=false fillpage=true". Form2_Load relies on scale
    ''' coming first and on resolution being followed by a space.
    ''' </summary>
    Private Sub GetPlotOptions()

        ' Builds up plotOptions ready for export.

        If Me.RadioButton1.Checked = True Then
            plotOptions = "scale=1"
            plotScale = 1.0
        ElseIf Me.RadioButton2.Checked = True Then
            plotOptions = "scale=0.5"
            plotScale = 0.5
        ElseIf Me.RadioButton3.Checked = True Then
            plotOptions = "scale=fit"
            ' A plotScale of 0.0 stands for "fit to page".
            plotScale = 0.0
        ElseIf Me.RadioButton4.Checked = True Then
            plotOptions = "scale=" & Me.TextBoxScale.Text
            ' TextBoxScale_TextChanged keeps the box's text parseable, so this CDbl normally
            ' succeeds.
            plotScale = CDbl(Me.TextBoxScale.Text)
        End If

        If Me.ChkMono.CheckState = CheckState.Checked Then
            plotMono = True
            plotOptions = plotOptions & " blackandwhite=true"
        Else : plotMono = False
            plotOptions = plotOptions & " blackandwhite=false"
        End If

        ' When rasterize is off, neither rasterize nor resolution is written. Form2_Load reads
        ' that absence as rasterize=false and leaves NumericUpDown1 unchanged.
        If Me.ChkRasterize.CheckState = CheckState.Checked Then
            plotOptions = plotOptions & " rasterize=true"
            plotOptions = plotOptions & " resolution=" & Me.NumericUpDown1.Value.ToString
        Else
            plotOptions = plotOptions
        End If

        If Me.ChkCutMarks.CheckState = CheckState.Checked Then
            plotOptions = plotOptions & " cutmarks=true"
        Else
            plotOptions = plotOptions & " cutmarks=false"
        End If

        If Me.ChkFillPage.CheckState = CheckState.Checked Then
            plotOptions = plotOptions & " fillpage=true"
        Else
            plotOptions = plotOptions & " fillpage=false"
        End If
    End Sub

    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        Me.TextBoxScale.Enabled = True
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        Me.TextBoxScale.Enabled = False
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        Me.TextBoxScale.Enabled = False
    End Sub

    Private Sub ListBoxResolution_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class

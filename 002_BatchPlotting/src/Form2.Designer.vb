<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents ChkMono As System.Windows.Forms.CheckBox
    Friend WithEvents ChkRasterize As System.Windows.Forms.CheckBox
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents BtnPrintSetup As System.Windows.Forms.Button
    Friend WithEvents BtnSubmit As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TextBoxScale As System.Windows.Forms.TextBox
    Friend WithEvents ChkFillPage As System.Windows.Forms.CheckBox
    Friend WithEvents ChkCutMarks As System.Windows.Forms.CheckBox
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.ChkFillPage = New System.Windows.Forms.CheckBox
        Me.TextBoxScale = New System.Windows.Forms.TextBox
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.BtnPrintSetup = New System.Windows.Forms.Button
        Me.BtnSubmit = New System.Windows.Forms.Button
        Me.ChkMono = New System.Windows.Forms.CheckBox
        Me.ChkRasterize = New System.Windows.Forms.CheckBox
        Me.BtnCancel = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.ChkCutMarks = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox1.Location = New System.Drawing.Point(139, 92)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(221, 56)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Plot date and time"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(8, 20)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(260, 76)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Selected Printer"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(244, 15)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Paper size:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(244, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Printer name:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ChkFillPage)
        Me.GroupBox3.Controls.Add(Me.TextBoxScale)
        Me.GroupBox3.Controls.Add(Me.RadioButton4)
        Me.GroupBox3.Controls.Add(Me.RadioButton3)
        Me.GroupBox3.Controls.Add(Me.RadioButton2)
        Me.GroupBox3.Controls.Add(Me.RadioButton1)
        Me.GroupBox3.Location = New System.Drawing.Point(4, 92)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(128, 148)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Plot Scale"
        '
        'ChkFillPage
        '
        Me.ChkFillPage.Location = New System.Drawing.Point(7, 125)
        Me.ChkFillPage.Name = "ChkFillPage"
        Me.ChkFillPage.Size = New System.Drawing.Size(104, 19)
        Me.ChkFillPage.TabIndex = 5
        Me.ChkFillPage.Text = "Fill page"
        '
        'TextBoxScale
        '
        Me.TextBoxScale.Location = New System.Drawing.Point(80, 93)
        Me.TextBoxScale.Name = "TextBoxScale"
        Me.TextBoxScale.Size = New System.Drawing.Size(40, 20)
        Me.TextBoxScale.TabIndex = 4
        Me.TextBoxScale.Text = ""
        '
        'RadioButton4
        '
        Me.RadioButton4.Location = New System.Drawing.Point(8, 96)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(68, 15)
        Me.RadioButton4.TabIndex = 3
        Me.RadioButton4.Text = "Other ..."
        Me.ToolTip1.SetToolTip(Me.RadioButton4, "User defined scale i.e. 0.25")
        '
        'RadioButton3
        '
        Me.RadioButton3.Location = New System.Drawing.Point(8, 64)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(104, 15)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.Text = "Scale to fit"
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(8, 43)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(104, 15)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "Half size 2:1"
        '
        'RadioButton1
        '
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(8, 20)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(104, 15)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Full size 1:1"
        '
        'BtnPrintSetup
        '
        Me.BtnPrintSetup.Location = New System.Drawing.Point(270, 16)
        Me.BtnPrintSetup.Name = "BtnPrintSetup"
        Me.BtnPrintSetup.Size = New System.Drawing.Size(88, 23)
        Me.BtnPrintSetup.TabIndex = 3
        Me.BtnPrintSetup.Text = "Printer setup..."
        '
        'BtnSubmit
        '
        Me.BtnSubmit.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BtnSubmit.Location = New System.Drawing.Point(284, 187)
        Me.BtnSubmit.Name = "BtnSubmit"
        Me.BtnSubmit.TabIndex = 4
        Me.BtnSubmit.Text = "Submit"
        Me.ToolTip1.SetToolTip(Me.BtnSubmit, "Submit views to the printer")
        '
        'ChkMono
        '
        Me.ChkMono.Location = New System.Drawing.Point(147, 180)
        Me.ChkMono.Name = "ChkMono"
        Me.ChkMono.Size = New System.Drawing.Size(104, 15)
        Me.ChkMono.TabIndex = 5
        Me.ChkMono.Text = "Black and white"
        '
        'ChkRasterize
        '
        Me.ChkRasterize.Location = New System.Drawing.Point(147, 155)
        Me.ChkRasterize.Name = "ChkRasterize"
        Me.ChkRasterize.Size = New System.Drawing.Size(145, 15)
        Me.ChkRasterize.TabIndex = 6
        Me.ChkRasterize.Text = "Rasterize in MicroGDS"
        '
        'BtnCancel
        '
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.Location = New System.Drawing.Point(284, 216)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.TabIndex = 7
        Me.BtnCancel.Text = "Cancel"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Enabled = False
        Me.NumericUpDown1.Location = New System.Drawing.Point(306, 152)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(40, 20)
        Me.NumericUpDown1.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.NumericUpDown1, "Resolution")
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'ChkCutMarks
        '
        Me.ChkCutMarks.Location = New System.Drawing.Point(147, 206)
        Me.ChkCutMarks.Name = "ChkCutMarks"
        Me.ChkCutMarks.Size = New System.Drawing.Size(104, 15)
        Me.ChkCutMarks.TabIndex = 9
        Me.ChkCutMarks.Text = "Draw cut-marks"
        '
        'Form2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(364, 245)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.ChkCutMarks)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.ChkRasterize)
        Me.Controls.Add(Me.ChkMono)
        Me.Controls.Add(Me.BtnSubmit)
        Me.Controls.Add(Me.BtnPrintSetup)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "Form2"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Plot options"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class

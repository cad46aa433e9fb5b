Partial Class Form1
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btn_cancel = New System.Windows.Forms.Button
        Me.btn_ok = New System.Windows.Forms.Button
        Me.btn_browse_input = New System.Windows.Forms.Button
        Me.txt_input = New System.Windows.Forms.TextBox
        Me.btn_browse_output = New System.Windows.Forms.Button
        Me.txt_output = New System.Windows.Forms.TextBox
        Me.btn_browse_dtd = New System.Windows.Forms.Button
        Me.txt_dtdloc = New System.Windows.Forms.TextBox
        Me.frame_input = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RadioTransport = New System.Windows.Forms.RadioButton
        Me.RadioTopological = New System.Windows.Forms.RadioButton
        Me.RadioStandard = New System.Windows.Forms.RadioButton
        Me.frame_output = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.mgds_version = New System.Windows.Forms.ComboBox
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.frame_input.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.frame_output.SuspendLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_cancel
        '
        Me.btn_cancel.BackColor = System.Drawing.SystemColors.Control
        Me.btn_cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_cancel.Location = New System.Drawing.Point(280, 298)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_cancel.Size = New System.Drawing.Size(72, 30)
        Me.btn_cancel.TabIndex = 1
        Me.btn_cancel.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.btn_cancel, "Exit the application")
        Me.btn_cancel.UseVisualStyleBackColor = False
        '
        'btn_ok
        '
        Me.btn_ok.BackColor = System.Drawing.SystemColors.Control
        Me.btn_ok.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_ok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_ok.Location = New System.Drawing.Point(360, 298)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_ok.Size = New System.Drawing.Size(72, 30)
        Me.btn_ok.TabIndex = 8
        Me.btn_ok.Text = "Convert"
        Me.ToolTip1.SetToolTip(Me.btn_ok, "Perform the conversion")
        Me.btn_ok.UseVisualStyleBackColor = False
        '
        'btn_browse_input
        '
        Me.btn_browse_input.BackColor = System.Drawing.SystemColors.Control
        Me.btn_browse_input.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_browse_input.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_browse_input.Location = New System.Drawing.Point(347, 21)
        Me.btn_browse_input.Name = "btn_browse_input"
        Me.btn_browse_input.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_browse_input.Size = New System.Drawing.Size(72, 22)
        Me.btn_browse_input.TabIndex = 5
        Me.btn_browse_input.Text = "Browse..."
        Me.ToolTip1.SetToolTip(Me.btn_browse_input, "Browse for input file")
        Me.btn_browse_input.UseVisualStyleBackColor = False
        '
        'txt_input
        '
        Me.txt_input.AcceptsReturn = True
        Me.txt_input.BackColor = System.Drawing.SystemColors.Window
        Me.txt_input.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_input.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_input.Location = New System.Drawing.Point(7, 21)
        Me.txt_input.MaxLength = 0
        Me.txt_input.Name = "txt_input"
        Me.txt_input.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_input.Size = New System.Drawing.Size(333, 20)
        Me.txt_input.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txt_input, "OS MasterMap file name")
        '
        'btn_browse_output
        '
        Me.btn_browse_output.BackColor = System.Drawing.SystemColors.Control
        Me.btn_browse_output.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_browse_output.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_browse_output.Location = New System.Drawing.Point(347, 21)
        Me.btn_browse_output.Name = "btn_browse_output"
        Me.btn_browse_output.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_browse_output.Size = New System.Drawing.Size(72, 22)
        Me.btn_browse_output.TabIndex = 7
        Me.btn_browse_output.Text = "Browse..."
        Me.ToolTip1.SetToolTip(Me.btn_browse_output, "Browse for output file")
        Me.btn_browse_output.UseVisualStyleBackColor = False
        '
        'txt_output
        '
        Me.txt_output.AcceptsReturn = True
        Me.txt_output.BackColor = System.Drawing.SystemColors.Window
        Me.txt_output.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_output.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_output.Location = New System.Drawing.Point(7, 21)
        Me.txt_output.MaxLength = 0
        Me.txt_output.Name = "txt_output"
        Me.txt_output.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_output.Size = New System.Drawing.Size(333, 20)
        Me.txt_output.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txt_output, "MicroGDS XML file name")
        '
        'btn_browse_dtd
        '
        Me.btn_browse_dtd.BackColor = System.Drawing.SystemColors.Control
        Me.btn_browse_dtd.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_browse_dtd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_browse_dtd.Location = New System.Drawing.Point(347, 104)
        Me.btn_browse_dtd.Name = "btn_browse_dtd"
        Me.btn_browse_dtd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_browse_dtd.Size = New System.Drawing.Size(73, 23)
        Me.btn_browse_dtd.TabIndex = 11
        Me.btn_browse_dtd.Text = "Browse..."
        Me.ToolTip1.SetToolTip(Me.btn_browse_dtd, "Browse for MicroGDS DTD location")
        Me.btn_browse_dtd.UseVisualStyleBackColor = False
        '
        'txt_dtdloc
        '
        Me.txt_dtdloc.AcceptsReturn = True
        Me.txt_dtdloc.BackColor = System.Drawing.SystemColors.Window
        Me.txt_dtdloc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_dtdloc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_dtdloc.Location = New System.Drawing.Point(7, 104)
        Me.txt_dtdloc.MaxLength = 0
        Me.txt_dtdloc.Name = "txt_dtdloc"
        Me.txt_dtdloc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_dtdloc.Size = New System.Drawing.Size(334, 20)
        Me.txt_dtdloc.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.txt_dtdloc, "MicroGDS DTD location")
        '
        'frame_input
        '
        Me.frame_input.BackColor = System.Drawing.SystemColors.Control
        Me.frame_input.Controls.Add(Me.GroupBox1)
        Me.frame_input.Controls.Add(Me.btn_browse_input)
        Me.frame_input.Controls.Add(Me.txt_input)
        Me.frame_input.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frame_input.Location = New System.Drawing.Point(7, 7)
        Me.frame_input.Name = "frame_input"
        Me.frame_input.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frame_input.Size = New System.Drawing.Size(426, 139)
        Me.frame_input.TabIndex = 1
        Me.frame_input.TabStop = False
        Me.frame_input.Text = "OS MasterMap input file:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioTransport)
        Me.GroupBox1.Controls.Add(Me.RadioTopological)
        Me.GroupBox1.Controls.Add(Me.RadioStandard)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 49)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(327, 83)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Data Conversion"
        '
        'RadioTransport
        '
        Me.RadioTransport.Location = New System.Drawing.Point(7, 55)
        Me.RadioTransport.Name = "RadioTransport"
        Me.RadioTransport.Size = New System.Drawing.Size(286, 21)
        Me.RadioTransport.TabIndex = 2
        Me.RadioTransport.Text = "Convert Integrated Transport Network data"
        '
        'RadioTopological
        '
        Me.RadioTopological.Location = New System.Drawing.Point(7, 35)
        Me.RadioTopological.Name = "RadioTopological"
        Me.RadioTopological.Size = New System.Drawing.Size(200, 20)
        Me.RadioTopological.TabIndex = 1
        Me.RadioTopological.Text = "Convert Topological Polygon data"
        '
        'RadioStandard
        '
        Me.RadioStandard.Location = New System.Drawing.Point(7, 14)
        Me.RadioStandard.Name = "RadioStandard"
        Me.RadioStandard.Size = New System.Drawing.Size(173, 21)
        Me.RadioStandard.TabIndex = 0
        Me.RadioStandard.TabStop = True
        Me.RadioStandard.Text = "Standard Conversion"
        '
        'frame_output
        '
        Me.frame_output.BackColor = System.Drawing.SystemColors.Control
        Me.frame_output.Controls.Add(Me.Label2)
        Me.frame_output.Controls.Add(Me.btn_browse_dtd)
        Me.frame_output.Controls.Add(Me.txt_dtdloc)
        Me.frame_output.Controls.Add(Me.Label1)
        Me.frame_output.Controls.Add(Me.mgds_version)
        Me.frame_output.Controls.Add(Me.btn_browse_output)
        Me.frame_output.Controls.Add(Me.txt_output)
        Me.frame_output.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frame_output.Location = New System.Drawing.Point(7, 153)
        Me.frame_output.Name = "frame_output"
        Me.frame_output.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frame_output.Size = New System.Drawing.Size(426, 138)
        Me.frame_output.TabIndex = 9
        Me.frame_output.TabStop = False
        Me.frame_output.Text = "MicroGDS output file:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(7, 90)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(146, 14)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "MicroGDS DTD Location"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(7, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 20)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "MicroGDS version"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mgds_version
        '
        Me.mgds_version.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.mgds_version.Items.AddRange(New Object() {"7.1", "8.0", "9.0", "10.0"})
        Me.mgds_version.Location = New System.Drawing.Point(113, 49)
        Me.mgds_version.Name = "mgds_version"
        Me.mgds_version.Size = New System.Drawing.Size(67, 21)
        Me.mgds_version.TabIndex = 8
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 334)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(440, 23)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 10
        Me.StatusBar1.Text = "Status:"
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Name = "StatusBarPanel1"
        Me.StatusBarPanel1.Text = "StatusBarPanel1"
        Me.StatusBarPanel1.ToolTipText = "Status"
        Me.StatusBarPanel1.Width = 440
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(440, 357)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.frame_output)
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.btn_ok)
        Me.Controls.Add(Me.frame_input)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Text = "Convert OS MasterMap"
        Me.frame_input.ResumeLayout(False)
        Me.frame_input.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.frame_output.ResumeLayout(False)
        Me.frame_output.PerformLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents mgds_version As System.Windows.Forms.ComboBox
    Public WithEvents btn_cancel As System.Windows.Forms.Button
    Public WithEvents btn_ok As System.Windows.Forms.Button
    Public WithEvents btn_browse_input As System.Windows.Forms.Button
    Public WithEvents txt_input As System.Windows.Forms.TextBox
    Public WithEvents frame_input As System.Windows.Forms.GroupBox
    Public WithEvents frame_output As System.Windows.Forms.GroupBox
    Public WithEvents btn_browse_output As System.Windows.Forms.Button
    Public WithEvents txt_output As System.Windows.Forms.TextBox
    Public WithEvents btn_browse_dtd As System.Windows.Forms.Button
    Public WithEvents txt_dtdloc As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioStandard As System.Windows.Forms.RadioButton
    Friend WithEvents RadioTopological As System.Windows.Forms.RadioButton
    Friend WithEvents RadioTransport As System.Windows.Forms.RadioButton
#End Region

End Class

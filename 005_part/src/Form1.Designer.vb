Partial Class Form1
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
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents Opt_tbset As System.Windows.Forms.RadioButton
	Public WithEvents Opt_tbget As System.Windows.Forms.RadioButton
	Public WithEvents Frame4 As System.Windows.Forms.GroupBox
	Public WithEvents Opt_shset As System.Windows.Forms.RadioButton
	Public WithEvents Opt_shget As System.Windows.Forms.RadioButton
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents Combo1 As System.Windows.Forms.ComboBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents btn_run As System.Windows.Forms.Button
	Public WithEvents btn_exit As System.Windows.Forms.Button
	Public WithEvents Opt_set As System.Windows.Forms.RadioButton
	Public WithEvents Opt_get As System.Windows.Forms.RadioButton
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public MainMenu1 As System.Windows.Forms.MainMenu
	Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
	Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
	Public WithEvents ChkTBars As System.Windows.Forms.CheckBox
	Public WithEvents ChkShorts As System.Windows.Forms.CheckBox
	Public WithEvents ChkPrefs As System.Windows.Forms.CheckBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.ChkTBars = New System.Windows.Forms.CheckBox
		Me.ChkShorts = New System.Windows.Forms.CheckBox
		Me.ChkPrefs = New System.Windows.Forms.CheckBox
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.Frame4 = New System.Windows.Forms.GroupBox
		Me.Opt_tbset = New System.Windows.Forms.RadioButton
		Me.Opt_tbget = New System.Windows.Forms.RadioButton
		Me.Frame3 = New System.Windows.Forms.GroupBox
		Me.Opt_shset = New System.Windows.Forms.RadioButton
		Me.Opt_shget = New System.Windows.Forms.RadioButton
		Me.Combo1 = New System.Windows.Forms.ComboBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.btn_run = New System.Windows.Forms.Button
		Me.btn_exit = New System.Windows.Forms.Button
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.Opt_set = New System.Windows.Forms.RadioButton
		Me.Opt_get = New System.Windows.Forms.RadioButton
		Me.MainMenu1 = New System.Windows.Forms.MainMenu
		Me.StatusBar1 = New System.Windows.Forms.StatusBar
		Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
		Me.Frame2.SuspendLayout()
		Me.Frame4.SuspendLayout()
		Me.Frame3.SuspendLayout()
		Me.Frame1.SuspendLayout()
		CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'ChkTBars
		'
		Me.ChkTBars.BackColor = System.Drawing.SystemColors.Control
		Me.ChkTBars.Checked = True
		Me.ChkTBars.CheckState = System.Windows.Forms.CheckState.Checked
		Me.ChkTBars.Cursor = System.Windows.Forms.Cursors.Default
		Me.ChkTBars.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ChkTBars.Location = New System.Drawing.Point(6, 24)
		Me.ChkTBars.Name = "ChkTBars"
		Me.ChkTBars.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ChkTBars.Size = New System.Drawing.Size(127, 17)
		Me.ChkTBars.TabIndex = 16
		Me.ChkTBars.Text = "Toolbars"
		Me.ToolTip1.SetToolTip(Me.ChkTBars, "Export / Import toolbars from the registry")
		'
		'ChkShorts
		'
		Me.ChkShorts.BackColor = System.Drawing.SystemColors.Control
		Me.ChkShorts.Checked = True
		Me.ChkShorts.CheckState = System.Windows.Forms.CheckState.Checked
		Me.ChkShorts.Cursor = System.Windows.Forms.Cursors.Default
		Me.ChkShorts.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ChkShorts.Location = New System.Drawing.Point(7, 24)
		Me.ChkShorts.Name = "ChkShorts"
		Me.ChkShorts.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ChkShorts.Size = New System.Drawing.Size(119, 17)
		Me.ChkShorts.TabIndex = 12
		Me.ChkShorts.Text = "Shortcuts"
		Me.ToolTip1.SetToolTip(Me.ChkShorts, "Export / Import shortcuts from the registry")
		'
		'ChkPrefs
		'
		Me.ChkPrefs.BackColor = System.Drawing.SystemColors.Control
		Me.ChkPrefs.Checked = True
		Me.ChkPrefs.CheckState = System.Windows.Forms.CheckState.Checked
		Me.ChkPrefs.Cursor = System.Windows.Forms.Cursors.Default
		Me.ChkPrefs.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ChkPrefs.Location = New System.Drawing.Point(12, 16)
		Me.ChkPrefs.Name = "ChkPrefs"
		Me.ChkPrefs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ChkPrefs.Size = New System.Drawing.Size(207, 17)
		Me.ChkPrefs.TabIndex = 1
		Me.ChkPrefs.Text = "Preferences of current session"
		Me.ToolTip1.SetToolTip(Me.ChkPrefs, "Preferences from a running MicroGDS session")
		'
		'Frame2
		'
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.Frame4)
		Me.Frame2.Controls.Add(Me.Frame3)
		Me.Frame2.Controls.Add(Me.Combo1)
		Me.Frame2.Controls.Add(Me.Label1)
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(4, 76)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(314, 188)
		Me.Frame2.TabIndex = 6
		Me.Frame2.TabStop = False
		'
		'Frame4
		'
		Me.Frame4.BackColor = System.Drawing.SystemColors.Control
		Me.Frame4.Controls.Add(Me.ChkTBars)
		Me.Frame4.Controls.Add(Me.Opt_tbset)
		Me.Frame4.Controls.Add(Me.Opt_tbget)
		Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame4.Location = New System.Drawing.Point(161, 76)
		Me.Frame4.Name = "Frame4"
		Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame4.Size = New System.Drawing.Size(147, 104)
		Me.Frame4.TabIndex = 13
		Me.Frame4.TabStop = False
		'
		'Opt_tbset
		'
		Me.Opt_tbset.BackColor = System.Drawing.SystemColors.Control
		Me.Opt_tbset.Cursor = System.Windows.Forms.Cursors.Default
		Me.Opt_tbset.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Opt_tbset.Location = New System.Drawing.Point(11, 80)
		Me.Opt_tbset.Name = "Opt_tbset"
		Me.Opt_tbset.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Opt_tbset.Size = New System.Drawing.Size(127, 17)
		Me.Opt_tbset.TabIndex = 15
		Me.Opt_tbset.TabStop = True
		Me.Opt_tbset.Text = "Import toolbars"
		'
		'Opt_tbget
		'
		Me.Opt_tbget.BackColor = System.Drawing.SystemColors.Control
		Me.Opt_tbget.Checked = True
		Me.Opt_tbget.Cursor = System.Windows.Forms.Cursors.Default
		Me.Opt_tbget.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Opt_tbget.Location = New System.Drawing.Point(11, 52)
		Me.Opt_tbget.Name = "Opt_tbget"
		Me.Opt_tbget.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Opt_tbget.Size = New System.Drawing.Size(127, 17)
		Me.Opt_tbget.TabIndex = 14
		Me.Opt_tbget.TabStop = True
		Me.Opt_tbget.Text = "Export toolbar setup"
		'
		'Frame3
		'
		Me.Frame3.BackColor = System.Drawing.SystemColors.Control
		Me.Frame3.Controls.Add(Me.ChkShorts)
		Me.Frame3.Controls.Add(Me.Opt_shset)
		Me.Frame3.Controls.Add(Me.Opt_shget)
		Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame3.Location = New System.Drawing.Point(8, 76)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame3.Size = New System.Drawing.Size(147, 104)
		Me.Frame3.TabIndex = 9
		Me.Frame3.TabStop = False
		'
		'Opt_shset
		'
		Me.Opt_shset.BackColor = System.Drawing.SystemColors.Control
		Me.Opt_shset.Cursor = System.Windows.Forms.Cursors.Default
		Me.Opt_shset.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Opt_shset.Location = New System.Drawing.Point(13, 80)
		Me.Opt_shset.Name = "Opt_shset"
		Me.Opt_shset.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Opt_shset.Size = New System.Drawing.Size(121, 17)
		Me.Opt_shset.TabIndex = 11
		Me.Opt_shset.TabStop = True
		Me.Opt_shset.Text = "Import shortcuts"
		'
		'Opt_shget
		'
		Me.Opt_shget.BackColor = System.Drawing.SystemColors.Control
		Me.Opt_shget.Checked = True
		Me.Opt_shget.Cursor = System.Windows.Forms.Cursors.Default
		Me.Opt_shget.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Opt_shget.Location = New System.Drawing.Point(13, 52)
		Me.Opt_shget.Name = "Opt_shget"
		Me.Opt_shget.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Opt_shget.Size = New System.Drawing.Size(121, 17)
		Me.Opt_shget.TabIndex = 10
		Me.Opt_shget.TabStop = True
		Me.Opt_shget.Text = "Export shortcuts"
		'
		'Combo1
		'
		Me.Combo1.BackColor = System.Drawing.SystemColors.Window
		Me.Combo1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Combo1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Combo1.Location = New System.Drawing.Point(8, 44)
		Me.Combo1.Name = "Combo1"
		Me.Combo1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Combo1.Size = New System.Drawing.Size(208, 21)
		Me.Combo1.TabIndex = 7
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(8, 20)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(121, 13)
		Me.Label1.TabIndex = 8
		Me.Label1.Text = "Product and Version"
		'
		'btn_run
		'
		Me.btn_run.BackColor = System.Drawing.SystemColors.Control
		Me.btn_run.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_run.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_run.Location = New System.Drawing.Point(236, 274)
		Me.btn_run.Name = "btn_run"
		Me.btn_run.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_run.Size = New System.Drawing.Size(73, 25)
		Me.btn_run.TabIndex = 4
		Me.btn_run.Text = "Run"
		'
		'btn_exit
		'
		Me.btn_exit.BackColor = System.Drawing.SystemColors.Control
		Me.btn_exit.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_exit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_exit.Location = New System.Drawing.Point(156, 274)
		Me.btn_exit.Name = "btn_exit"
		Me.btn_exit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_exit.Size = New System.Drawing.Size(73, 25)
		Me.btn_exit.TabIndex = 5
		Me.btn_exit.Text = "Exit"
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.ChkPrefs)
		Me.Frame1.Controls.Add(Me.Opt_set)
		Me.Frame1.Controls.Add(Me.Opt_get)
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(4, 4)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(314, 65)
		Me.Frame1.TabIndex = 0
		Me.Frame1.TabStop = False
		'
		'Opt_set
		'
		Me.Opt_set.BackColor = System.Drawing.SystemColors.Control
		Me.Opt_set.Cursor = System.Windows.Forms.Cursors.Default
		Me.Opt_set.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Opt_set.Location = New System.Drawing.Point(170, 40)
		Me.Opt_set.Name = "Opt_set"
		Me.Opt_set.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Opt_set.Size = New System.Drawing.Size(127, 17)
		Me.Opt_set.TabIndex = 3
		Me.Opt_set.TabStop = True
		Me.Opt_set.Text = "Import preferences"
		'
		'Opt_get
		'
		Me.Opt_get.BackColor = System.Drawing.SystemColors.Control
		Me.Opt_get.Checked = True
		Me.Opt_get.Cursor = System.Windows.Forms.Cursors.Default
		Me.Opt_get.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Opt_get.Location = New System.Drawing.Point(22, 40)
		Me.Opt_get.Name = "Opt_get"
		Me.Opt_get.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Opt_get.Size = New System.Drawing.Size(127, 17)
		Me.Opt_get.TabIndex = 2
		Me.Opt_get.TabStop = True
		Me.Opt_get.Text = "Export preferences"
		'
		'StatusBar1
		'
		Me.StatusBar1.Location = New System.Drawing.Point(0, 305)
		Me.StatusBar1.Name = "StatusBar1"
		Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
		Me.StatusBar1.ShowPanels = True
		Me.StatusBar1.Size = New System.Drawing.Size(322, 22)
		Me.StatusBar1.TabIndex = 7
		'
		'StatusBarPanel1
		'
		Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
		Me.StatusBarPanel1.Text = "Status:"
		Me.StatusBarPanel1.Width = 306
		'
		'Form1
		'
		Me.AcceptButton = Me.btn_run
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(322, 327)
		Me.Controls.Add(Me.StatusBar1)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.btn_run)
		Me.Controls.Add(Me.btn_exit)
		Me.Controls.Add(Me.Frame1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.Menu = Me.MainMenu1
		Me.Name = "Form1"
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Environment Copy"
		Me.Frame2.ResumeLayout(False)
		Me.Frame4.ResumeLayout(False)
		Me.Frame3.ResumeLayout(False)
		Me.Frame1.ResumeLayout(False)
		CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

End Class

Partial Class ReplaceForm
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				Try
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents AskYesBtn As System.Windows.Forms.RadioButton
	Public WithEvents AskNoBtn As System.Windows.Forms.RadioButton
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents ClashCancelBtn As System.Windows.Forms.Button
	Public WithEvents ClashMergeBtn As System.Windows.Forms.Button
	Public WithEvents ClashReplaceBtn As System.Windows.Forms.Button
	Public WithEvents ClashDrawLabel As System.Windows.Forms.Label
	Public WithEvents ClashFGBLabel As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents ClashDwgLabel As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.AskYesBtn = New System.Windows.Forms.RadioButton
		Me.AskNoBtn = New System.Windows.Forms.RadioButton
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.ClashCancelBtn = New System.Windows.Forms.Button
		Me.ClashMergeBtn = New System.Windows.Forms.Button
		Me.ClashReplaceBtn = New System.Windows.Forms.Button
		Me.ClashDrawLabel = New System.Windows.Forms.Label
		Me.ClashFGBLabel = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.ClashDwgLabel = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.AskYesBtn.BackColor = System.Drawing.Color.FromARGB(CType(224, Byte), CType(224, Byte), CType(224, Byte))
		Me.AskYesBtn.Checked = True
		Me.AskYesBtn.Cursor = System.Windows.Forms.Cursors.Default
		Me.AskYesBtn.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.AskYesBtn.ForeColor = System.Drawing.SystemColors.WindowText
		Me.AskYesBtn.Location = New System.Drawing.Point(36, 124)
		Me.AskYesBtn.Name = "AskYesBtn"
		Me.AskYesBtn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.AskYesBtn.Size = New System.Drawing.Size(81, 33)
		Me.AskYesBtn.TabIndex = 4
		Me.AskYesBtn.TabStop = True
		Me.AskYesBtn.Text = "Yes"
		Me.AskNoBtn.BackColor = System.Drawing.Color.FromARGB(CType(224, Byte), CType(224, Byte), CType(224, Byte))
		Me.AskNoBtn.Cursor = System.Windows.Forms.Cursors.Default
		Me.AskNoBtn.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.AskNoBtn.ForeColor = System.Drawing.SystemColors.WindowText
		Me.AskNoBtn.Location = New System.Drawing.Point(180, 124)
		Me.AskNoBtn.Name = "AskNoBtn"
		Me.AskNoBtn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.AskNoBtn.Size = New System.Drawing.Size(81, 33)
		Me.AskNoBtn.TabIndex = 3
		Me.AskNoBtn.TabStop = True
		Me.AskNoBtn.Text = "No"
		Me.Frame1.BackColor = System.Drawing.Color.FromARGB(CType(224, Byte), CType(224, Byte), CType(224, Byte))
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Frame1.Location = New System.Drawing.Point(8, 88)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(265, 89)
		Me.Frame1.TabIndex = 7
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Show this dialog box again?"
		Me.ClashCancelBtn.BackColor = System.Drawing.SystemColors.Control
		Me.ClashCancelBtn.Cursor = System.Windows.Forms.Cursors.Default
		Me.ClashCancelBtn.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ClashCancelBtn.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ClashCancelBtn.Location = New System.Drawing.Point(396, 152)
		Me.ClashCancelBtn.Name = "ClashCancelBtn"
		Me.ClashCancelBtn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ClashCancelBtn.Size = New System.Drawing.Size(81, 25)
		Me.ClashCancelBtn.TabIndex = 2
		Me.ClashCancelBtn.Text = "Cancel"
		Me.ClashMergeBtn.BackColor = System.Drawing.SystemColors.Control
		Me.ClashMergeBtn.Cursor = System.Windows.Forms.Cursors.Default
		Me.ClashMergeBtn.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ClashMergeBtn.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ClashMergeBtn.Location = New System.Drawing.Point(396, 120)
		Me.ClashMergeBtn.Name = "ClashMergeBtn"
		Me.ClashMergeBtn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ClashMergeBtn.Size = New System.Drawing.Size(81, 25)
		Me.ClashMergeBtn.TabIndex = 1
		Me.ClashMergeBtn.Text = "Merge"
		Me.ClashReplaceBtn.BackColor = System.Drawing.SystemColors.Control
		Me.ClashReplaceBtn.Cursor = System.Windows.Forms.Cursors.Default
		Me.ClashReplaceBtn.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ClashReplaceBtn.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ClashReplaceBtn.Location = New System.Drawing.Point(396, 88)
		Me.ClashReplaceBtn.Name = "ClashReplaceBtn"
		Me.ClashReplaceBtn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ClashReplaceBtn.Size = New System.Drawing.Size(81, 25)
		Me.ClashReplaceBtn.TabIndex = 0
		Me.ClashReplaceBtn.Text = "Replace"
		Me.ClashDrawLabel.BackColor = System.Drawing.Color.FromARGB(CType(224, Byte), CType(224, Byte), CType(224, Byte))
		Me.ClashDrawLabel.Cursor = System.Windows.Forms.Cursors.Default
		Me.ClashDrawLabel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ClashDrawLabel.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ClashDrawLabel.Location = New System.Drawing.Point(8, 8)
		Me.ClashDrawLabel.Name = "ClashDrawLabel"
		Me.ClashDrawLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ClashDrawLabel.Size = New System.Drawing.Size(465, 13)
		Me.ClashDrawLabel.TabIndex = 6
		Me.ClashDrawLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.ClashFGBLabel.BackColor = System.Drawing.Color.FromARGB(CType(224, Byte), CType(224, Byte), CType(224, Byte))
		Me.ClashFGBLabel.Cursor = System.Windows.Forms.Cursors.Default
		Me.ClashFGBLabel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ClashFGBLabel.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ClashFGBLabel.Location = New System.Drawing.Point(8, 32)
		Me.ClashFGBLabel.Name = "ClashFGBLabel"
		Me.ClashFGBLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ClashFGBLabel.Size = New System.Drawing.Size(465, 13)
		Me.ClashFGBLabel.TabIndex = 2
		Me.ClashFGBLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.Label2.BackColor = System.Drawing.Color.FromARGB(CType(224, Byte), CType(224, Byte), CType(224, Byte))
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label2.Location = New System.Drawing.Point(8, 56)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(465, 17)
		Me.Label2.TabIndex = 1
		Me.Label2.Text = "found in project"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.ClashDwgLabel.BackColor = System.Drawing.SystemColors.Window
		Me.ClashDwgLabel.Cursor = System.Windows.Forms.Cursors.Default
		Me.ClashDwgLabel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ClashDwgLabel.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ClashDwgLabel.Location = New System.Drawing.Point(0, - 144)
		Me.ClashDwgLabel.Name = "ClashDwgLabel"
		Me.ClashDwgLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ClashDwgLabel.Size = New System.Drawing.Size(465, 18)
		Me.ClashDwgLabel.TabIndex = 0
		Me.ClashDwgLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
		Me.BackColor = System.Drawing.Color.FromARGB(CType(224, Byte), CType(224, Byte), CType(224, Byte))
		Me.ClientSize = New System.Drawing.Size(491, 185)
		Me.ControlBox = False
		Me.Controls.Add(AskYesBtn)
		Me.Controls.Add(AskNoBtn)
		Me.Controls.Add(Frame1)
		Me.Controls.Add(ClashCancelBtn)
		Me.Controls.Add(ClashMergeBtn)
		Me.Controls.Add(ClashReplaceBtn)
		Me.Controls.Add(ClashDrawLabel)
		Me.Controls.Add(ClashFGBLabel)
		Me.Controls.Add(Label2)
		Me.Controls.Add(ClashDwgLabel)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(220, 203)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "ReplaceForm"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Form2"
		Me.TopMost = True
		Me.ResumeLayout(False)
	End Sub
#End Region 
End Class

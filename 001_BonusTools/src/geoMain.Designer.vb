<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class geoMain
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents cmdCopy As System.Windows.Forms.Button
	Public WithEvents txtRadius As System.Windows.Forms.TextBox
	Public WithEvents txtMoment As System.Windows.Forms.TextBox
	Public WithEvents txtGravity As System.Windows.Forms.TextBox
	Public WithEvents txtArea As System.Windows.Forms.TextBox
	Public WithEvents cmdStart As System.Windows.Forms.Button
	Public WithEvents lblTitle As System.Windows.Forms.Label
	Public WithEvents lblTitleRadius As System.Windows.Forms.Label
	Public WithEvents lblTitleMoment As System.Windows.Forms.Label
	Public WithEvents lblTitleGravity As System.Windows.Forms.Label
	Public WithEvents lblTitleArea As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(geoMain))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCopy = New System.Windows.Forms.Button
        Me.cmdStart = New System.Windows.Forms.Button
        Me.txtRadius = New System.Windows.Forms.TextBox
        Me.txtMoment = New System.Windows.Forms.TextBox
        Me.txtGravity = New System.Windows.Forms.TextBox
        Me.txtArea = New System.Windows.Forms.TextBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblTitleRadius = New System.Windows.Forms.Label
        Me.lblTitleMoment = New System.Windows.Forms.Label
        Me.lblTitleGravity = New System.Windows.Forms.Label
        Me.lblTitleArea = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdCopy
        '
        Me.cmdCopy.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCopy.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCopy.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCopy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCopy.Location = New System.Drawing.Point(160, 234)
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCopy.Size = New System.Drawing.Size(100, 25)
        Me.cmdCopy.TabIndex = 1
        Me.cmdCopy.Text = "Copy All"
        Me.ToolTip1.SetToolTip(Me.cmdCopy, "Copy values to clipboard")
        Me.cmdCopy.UseVisualStyleBackColor = False
        '
        'cmdStart
        '
        Me.cmdStart.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStart.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStart.Location = New System.Drawing.Point(24, 234)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStart.Size = New System.Drawing.Size(100, 25)
        Me.cmdStart.TabIndex = 0
        Me.cmdStart.Text = "Calculate"
        Me.ToolTip1.SetToolTip(Me.cmdStart, "Calculate values")
        Me.cmdStart.UseVisualStyleBackColor = False
        '
        'txtRadius
        '
        Me.txtRadius.AcceptsReturn = True
        Me.txtRadius.BackColor = System.Drawing.SystemColors.Menu
        Me.txtRadius.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRadius.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRadius.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRadius.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRadius.Location = New System.Drawing.Point(110, 172)
        Me.txtRadius.MaxLength = 0
        Me.txtRadius.Multiline = True
        Me.txtRadius.Name = "txtRadius"
        Me.txtRadius.ReadOnly = True
        Me.txtRadius.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRadius.Size = New System.Drawing.Size(167, 47)
        Me.txtRadius.TabIndex = 10
        '
        'txtMoment
        '
        Me.txtMoment.AcceptsReturn = True
        Me.txtMoment.BackColor = System.Drawing.SystemColors.Menu
        Me.txtMoment.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMoment.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMoment.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMoment.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMoment.Location = New System.Drawing.Point(110, 120)
        Me.txtMoment.MaxLength = 0
        Me.txtMoment.Multiline = True
        Me.txtMoment.Name = "txtMoment"
        Me.txtMoment.ReadOnly = True
        Me.txtMoment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMoment.Size = New System.Drawing.Size(167, 47)
        Me.txtMoment.TabIndex = 9
        '
        'txtGravity
        '
        Me.txtGravity.AcceptsReturn = True
        Me.txtGravity.BackColor = System.Drawing.SystemColors.Menu
        Me.txtGravity.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGravity.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGravity.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGravity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGravity.Location = New System.Drawing.Point(110, 67)
        Me.txtGravity.MaxLength = 0
        Me.txtGravity.Multiline = True
        Me.txtGravity.Name = "txtGravity"
        Me.txtGravity.ReadOnly = True
        Me.txtGravity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGravity.Size = New System.Drawing.Size(167, 47)
        Me.txtGravity.TabIndex = 8
        '
        'txtArea
        '
        Me.txtArea.AcceptsReturn = True
        Me.txtArea.BackColor = System.Drawing.SystemColors.Menu
        Me.txtArea.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtArea.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArea.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtArea.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArea.Location = New System.Drawing.Point(110, 47)
        Me.txtArea.MaxLength = 0
        Me.txtArea.Name = "txtArea"
        Me.txtArea.ReadOnly = True
        Me.txtArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArea.Size = New System.Drawing.Size(167, 13)
        Me.txtArea.TabIndex = 7
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.Control
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitle.Location = New System.Drawing.Point(2, 4)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(274, 29)
        Me.lblTitle.TabIndex = 6
        Me.lblTitle.Text = "Of selected closed shapes" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(anticlockwise positive) :"
        '
        'lblTitleRadius
        '
        Me.lblTitleRadius.BackColor = System.Drawing.SystemColors.Control
        Me.lblTitleRadius.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitleRadius.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitleRadius.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitleRadius.Location = New System.Drawing.Point(2, 174)
        Me.lblTitleRadius.Name = "lblTitleRadius"
        Me.lblTitleRadius.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitleRadius.Size = New System.Drawing.Size(104, 14)
        Me.lblTitleRadius.TabIndex = 5
        Me.lblTitleRadius.Text = "Radius of Gyration :"
        '
        'lblTitleMoment
        '
        Me.lblTitleMoment.BackColor = System.Drawing.SystemColors.Control
        Me.lblTitleMoment.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitleMoment.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitleMoment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitleMoment.Location = New System.Drawing.Point(2, 120)
        Me.lblTitleMoment.Name = "lblTitleMoment"
        Me.lblTitleMoment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitleMoment.Size = New System.Drawing.Size(100, 14)
        Me.lblTitleMoment.TabIndex = 4
        Me.lblTitleMoment.Text = "Moment of Inertia :"
        '
        'lblTitleGravity
        '
        Me.lblTitleGravity.BackColor = System.Drawing.SystemColors.Control
        Me.lblTitleGravity.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitleGravity.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitleGravity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitleGravity.Location = New System.Drawing.Point(2, 67)
        Me.lblTitleGravity.Name = "lblTitleGravity"
        Me.lblTitleGravity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitleGravity.Size = New System.Drawing.Size(100, 14)
        Me.lblTitleGravity.TabIndex = 3
        Me.lblTitleGravity.Text = "Centre of Gravity :"
        '
        'lblTitleArea
        '
        Me.lblTitleArea.BackColor = System.Drawing.SystemColors.Control
        Me.lblTitleArea.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitleArea.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitleArea.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitleArea.Location = New System.Drawing.Point(2, 47)
        Me.lblTitleArea.Name = "lblTitleArea"
        Me.lblTitleArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitleArea.Size = New System.Drawing.Size(84, 14)
        Me.lblTitleArea.TabIndex = 2
        Me.lblTitleArea.Text = "Area :"
        '
        'geoMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(284, 267)
        Me.Controls.Add(Me.cmdCopy)
        Me.Controls.Add(Me.txtRadius)
        Me.Controls.Add(Me.txtMoment)
        Me.Controls.Add(Me.txtGravity)
        Me.Controls.Add(Me.txtArea)
        Me.Controls.Add(Me.cmdStart)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblTitleRadius)
        Me.Controls.Add(Me.lblTitleMoment)
        Me.Controls.Add(Me.lblTitleGravity)
        Me.Controls.Add(Me.lblTitleArea)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = "geoMain"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "GEOMETRIC PROPERTIES"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class

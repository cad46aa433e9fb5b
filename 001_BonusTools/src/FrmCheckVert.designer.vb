<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCheckVert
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
	Public WithEvents CheckVertexText As System.Windows.Forms.TextBox
	Public WithEvents CheckvertexPos As System.Windows.Forms.TextBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CheckVertexText = New System.Windows.Forms.TextBox
        Me.CheckvertexPos = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'CheckVertexText
        '
        Me.CheckVertexText.AcceptsReturn = True
        Me.CheckVertexText.BackColor = System.Drawing.SystemColors.Window
        Me.CheckVertexText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CheckVertexText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckVertexText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CheckVertexText.Location = New System.Drawing.Point(2, 2)
        Me.CheckVertexText.MaxLength = 0
        Me.CheckVertexText.Name = "CheckVertexText"
        Me.CheckVertexText.ReadOnly = True
        Me.CheckVertexText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckVertexText.Size = New System.Drawing.Size(234, 20)
        Me.CheckVertexText.TabIndex = 1
        '
        'CheckvertexPos
        '
        Me.CheckvertexPos.AcceptsReturn = True
        Me.CheckvertexPos.BackColor = System.Drawing.SystemColors.Window
        Me.CheckvertexPos.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CheckvertexPos.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckvertexPos.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CheckvertexPos.Location = New System.Drawing.Point(2, 26)
        Me.CheckvertexPos.MaxLength = 0
        Me.CheckvertexPos.Name = "CheckvertexPos"
        Me.CheckvertexPos.ReadOnly = True
        Me.CheckvertexPos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckvertexPos.Size = New System.Drawing.Size(234, 20)
        Me.CheckvertexPos.TabIndex = 0
        '
        'FrmCheckVert
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(238, 50)
        Me.ControlBox = False
        Me.Controls.Add(Me.CheckVertexText)
        Me.Controls.Add(Me.CheckvertexPos)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmCheckVert"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "Check Vertices"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class

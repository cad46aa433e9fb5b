Partial Class GDSExportFrm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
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
	Public WithEvents ExportCancelBtn As System.Windows.Forms.Button
	Public WithEvents ExportOKBtn As System.Windows.Forms.Button
	Public WithEvents AsciiExportChk As System.Windows.Forms.CheckBox
	Public WithEvents LayerExportList As System.Windows.Forms.ListBox
	Public WithEvents WindowExportList As System.Windows.Forms.ListBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ExportCancelBtn = New System.Windows.Forms.Button
        Me.ExportOKBtn = New System.Windows.Forms.Button
        Me.AsciiExportChk = New System.Windows.Forms.CheckBox
        Me.LayerExportList = New System.Windows.Forms.ListBox
        Me.WindowExportList = New System.Windows.Forms.ListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ExportCancelBtn
        '
        Me.ExportCancelBtn.BackColor = System.Drawing.SystemColors.Control
        Me.ExportCancelBtn.Cursor = System.Windows.Forms.Cursors.Default
        Me.ExportCancelBtn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExportCancelBtn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ExportCancelBtn.Location = New System.Drawing.Point(274, 208)
        Me.ExportCancelBtn.Name = "ExportCancelBtn"
        Me.ExportCancelBtn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ExportCancelBtn.Size = New System.Drawing.Size(81, 25)
        Me.ExportCancelBtn.TabIndex = 6
        Me.ExportCancelBtn.Text = "Cancel"
        '
        'ExportOKBtn
        '
        Me.ExportOKBtn.BackColor = System.Drawing.SystemColors.Control
        Me.ExportOKBtn.Cursor = System.Windows.Forms.Cursors.Default
        Me.ExportOKBtn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExportOKBtn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ExportOKBtn.Location = New System.Drawing.Point(360, 208)
        Me.ExportOKBtn.Name = "ExportOKBtn"
        Me.ExportOKBtn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ExportOKBtn.Size = New System.Drawing.Size(81, 25)
        Me.ExportOKBtn.TabIndex = 5
        Me.ExportOKBtn.Text = "OK"
        '
        'AsciiExportChk
        '
        Me.AsciiExportChk.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.AsciiExportChk.Cursor = System.Windows.Forms.Cursors.Default
        Me.AsciiExportChk.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AsciiExportChk.ForeColor = System.Drawing.SystemColors.WindowText
        Me.AsciiExportChk.Location = New System.Drawing.Point(10, 200)
        Me.AsciiExportChk.Name = "AsciiExportChk"
        Me.AsciiExportChk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AsciiExportChk.Size = New System.Drawing.Size(161, 33)
        Me.AsciiExportChk.TabIndex = 4
        Me.AsciiExportChk.Text = "Export Layers As ASCII"
        '
        'LayerExportList
        '
        Me.LayerExportList.BackColor = System.Drawing.SystemColors.Window
        Me.LayerExportList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LayerExportList.Cursor = System.Windows.Forms.Cursors.Default
        Me.LayerExportList.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayerExportList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LayerExportList.ItemHeight = 14
        Me.LayerExportList.Location = New System.Drawing.Point(232, 24)
        Me.LayerExportList.Name = "LayerExportList"
        Me.LayerExportList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LayerExportList.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.LayerExportList.Size = New System.Drawing.Size(209, 170)
        Me.LayerExportList.TabIndex = 1
        '
        'WindowExportList
        '
        Me.WindowExportList.BackColor = System.Drawing.SystemColors.Window
        Me.WindowExportList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.WindowExportList.Cursor = System.Windows.Forms.Cursors.Default
        Me.WindowExportList.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowExportList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.WindowExportList.ItemHeight = 14
        Me.WindowExportList.Location = New System.Drawing.Point(8, 24)
        Me.WindowExportList.Name = "WindowExportList"
        Me.WindowExportList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.WindowExportList.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.WindowExportList.Size = New System.Drawing.Size(209, 170)
        Me.WindowExportList.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Location = New System.Drawing.Point(232, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(209, 17)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Layers"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(209, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Windows"
        '
        'GDSExportFrm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(449, 239)
        Me.Controls.Add(Me.ExportCancelBtn)
        Me.Controls.Add(Me.ExportOKBtn)
        Me.Controls.Add(Me.AsciiExportChk)
        Me.Controls.Add(Me.LayerExportList)
        Me.Controls.Add(Me.WindowExportList)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(76, 106)
        Me.MaximizeBox = False
        Me.Name = "GDSExportFrm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "GDS Transfer - Export"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class

Partial Friend Class StatusForm
	Inherits System.Windows.Forms.Form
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
	Public WithEvents StatusBox As System.Windows.Forms.TextBox
	Public WithEvents StatusFrame As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	Public WithEvents mnu_import As System.Windows.Forms.MenuItem
	Public WithEvents mnu_export As System.Windows.Forms.MenuItem
	Public WithEvents mnu_exit As System.Windows.Forms.MenuItem
	Public WithEvents mnu_file As System.Windows.Forms.MenuItem
	Public WithEvents mnu_debug_1 As System.Windows.Forms.MenuItem
	Public WithEvents mnu_debug_2 As System.Windows.Forms.MenuItem
	Public WithEvents mnu_debug As System.Windows.Forms.MenuItem
	Public MainMenu1 As System.Windows.Forms.MainMenu
	Friend WithEvents SelectTDF As System.Windows.Forms.OpenFileDialog
	Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(StatusForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.StatusFrame = New System.Windows.Forms.GroupBox
        Me.StatusBox = New System.Windows.Forms.TextBox
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnu_file = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnu_import = New System.Windows.Forms.MenuItem
        Me.mnu_export = New System.Windows.Forms.MenuItem
        Me.mnu_exit = New System.Windows.Forms.MenuItem
        Me.mnu_debug = New System.Windows.Forms.MenuItem
        Me.mnu_debug_1 = New System.Windows.Forms.MenuItem
        Me.mnu_debug_2 = New System.Windows.Forms.MenuItem
        Me.SelectTDF = New System.Windows.Forms.OpenFileDialog
        Me.StatusFrame.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusFrame
        '
        Me.StatusFrame.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.StatusFrame.Controls.Add(Me.StatusBox)
        Me.StatusFrame.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusFrame.ForeColor = System.Drawing.SystemColors.WindowText
        Me.StatusFrame.Location = New System.Drawing.Point(8, 8)
        Me.StatusFrame.Name = "StatusFrame"
        Me.StatusFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StatusFrame.Size = New System.Drawing.Size(517, 233)
        Me.StatusFrame.TabIndex = 0
        Me.StatusFrame.TabStop = False
        Me.StatusFrame.Text = "Transfer Status"
        '
        'StatusBox
        '
        Me.StatusBox.AcceptsReturn = True
        Me.StatusBox.AutoSize = False
        Me.StatusBox.BackColor = System.Drawing.Color.White
        Me.StatusBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.StatusBox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.StatusBox.Location = New System.Drawing.Point(8, 14)
        Me.StatusBox.MaxLength = 0
        Me.StatusBox.Multiline = True
        Me.StatusBox.Name = "StatusBox"
        Me.StatusBox.ReadOnly = True
        Me.StatusBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StatusBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.StatusBox.Size = New System.Drawing.Size(501, 209)
        Me.StatusBox.TabIndex = 1
        Me.StatusBox.Text = ""
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnu_file, Me.mnu_debug})
        '
        'mnu_file
        '
        Me.mnu_file.Index = 0
        Me.mnu_file.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.mnu_import, Me.mnu_export, Me.mnu_exit})
        Me.mnu_file.Text = "&File"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "&Import from BIF"
        '
        'mnu_import
        '
        Me.mnu_import.Index = 1
        Me.mnu_import.Text = "&Import from TDF"
        '
        'mnu_export
        '
        Me.mnu_export.Index = 2
        Me.mnu_export.Text = "&Export to TDF"
        '
        'mnu_exit
        '
        Me.mnu_exit.Index = 3
        Me.mnu_exit.Text = "E&xit"
        '
        'mnu_debug
        '
        Me.mnu_debug.Index = 1
        Me.mnu_debug.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnu_debug_1, Me.mnu_debug_2})
        Me.mnu_debug.Text = "&Message"
        '
        'mnu_debug_1
        '
        Me.mnu_debug_1.Index = 0
        Me.mnu_debug_1.Text = "Level &1"
        '
        'mnu_debug_2
        '
        Me.mnu_debug_2.Index = 1
        Me.mnu_debug_2.Text = "Level &2"
        '
        'StatusForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(534, 251)
        Me.Controls.Add(Me.StatusFrame)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(51, 116)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.Name = "StatusForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "GDS Transfer"
        Me.TopMost = True
        Me.StatusFrame.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class

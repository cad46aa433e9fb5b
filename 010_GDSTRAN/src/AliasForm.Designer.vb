Option Strict Off
Option Explicit On
Partial Class AliasForm
    Inherits System.Windows.Forms.Form
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents alias_list As System.Windows.Forms.ComboBox
    Public WithEvents OKBtn As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.alias_list = New System.Windows.Forms.ComboBox
        Me.OKBtn = New System.Windows.Forms.Button
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.alias_list)
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(281, 57)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        '
        'alias_list
        '
        Me.alias_list.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.alias_list.Location = New System.Drawing.Point(8, 22)
        Me.alias_list.Name = "alias_list"
        Me.alias_list.Size = New System.Drawing.Size(265, 21)
        Me.alias_list.TabIndex = 1
        '
        'OKBtn
        '
        Me.OKBtn.Location = New System.Drawing.Point(208, 72)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(81, 25)
        Me.OKBtn.TabIndex = 2
        Me.OKBtn.Text = "OK"
        '
        'AliasForm
        '
        Me.AcceptButton = Me.OKBtn
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(297, 125)
        Me.ControlBox = False
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.OKBtn)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "AliasForm"
        Me.Location = New System.Drawing.Point(60, 440)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class

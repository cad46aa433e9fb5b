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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lst_layers As System.Windows.Forms.ListBox
    Friend WithEvents lst_objects As System.Windows.Forms.ListBox
    Friend WithEvents btn_clear As System.Windows.Forms.Button
    Friend WithEvents btn_scan As System.Windows.Forms.Button
    Friend WithEvents btn_cancelScan As System.Windows.Forms.Button
    Friend WithEvents btn_deleteObjects As System.Windows.Forms.Button
    Friend WithEvents btn_cancelDelete As System.Windows.Forms.Button
    Friend WithEvents btn_exit As System.Windows.Forms.Button
    Friend WithEvents btn_remItem As System.Windows.Forms.Button
    Friend WithEvents btn_remLayer As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btn_exit = New System.Windows.Forms.Button()
        Me.btn_cancelDelete = New System.Windows.Forms.Button()
        Me.btn_deleteObjects = New System.Windows.Forms.Button()
        Me.btn_remItem = New System.Windows.Forms.Button()
        Me.btn_remLayer = New System.Windows.Forms.Button()
        Me.btn_cancelScan = New System.Windows.Forms.Button()
        Me.btn_scan = New System.Windows.Forms.Button()
        Me.btn_clear = New System.Windows.Forms.Button()
        Me.lst_layers = New System.Windows.Forms.ListBox()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.lst_objects = New System.Windows.Forms.ListBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btn_exit)
        Me.Panel1.Controls.Add(Me.btn_cancelDelete)
        Me.Panel1.Controls.Add(Me.btn_deleteObjects)
        Me.Panel1.Controls.Add(Me.btn_remItem)
        Me.Panel1.Controls.Add(Me.btn_remLayer)
        Me.Panel1.Controls.Add(Me.btn_cancelScan)
        Me.Panel1.Controls.Add(Me.btn_scan)
        Me.Panel1.Controls.Add(Me.btn_clear)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(212, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(104, 265)
        Me.Panel1.TabIndex = 0
        '
        'btn_exit
        '
        Me.btn_exit.Location = New System.Drawing.Point(8, 232)
        Me.btn_exit.Name = "btn_exit"
        Me.btn_exit.Size = New System.Drawing.Size(88, 25)
        Me.btn_exit.TabIndex = 7
        Me.btn_exit.Text = "Exit"
        '
        'btn_cancelDelete
        '
        Me.btn_cancelDelete.Location = New System.Drawing.Point(8, 200)
        Me.btn_cancelDelete.Name = "btn_cancelDelete"
        Me.btn_cancelDelete.Size = New System.Drawing.Size(88, 25)
        Me.btn_cancelDelete.TabIndex = 6
        Me.btn_cancelDelete.Text = "Cancel Delete"
        '
        'btn_deleteObjects
        '
        Me.btn_deleteObjects.Location = New System.Drawing.Point(8, 168)
        Me.btn_deleteObjects.Name = "btn_deleteObjects"
        Me.btn_deleteObjects.Size = New System.Drawing.Size(88, 25)
        Me.btn_deleteObjects.TabIndex = 5
        Me.btn_deleteObjects.Text = "Delete Objects"
        '
        'btn_remItem
        '
        Me.btn_remItem.Location = New System.Drawing.Point(8, 136)
        Me.btn_remItem.Name = "btn_remItem"
        Me.btn_remItem.Size = New System.Drawing.Size(88, 25)
        Me.btn_remItem.TabIndex = 4
        Me.btn_remItem.Text = "Ignore Object"
        Me.ToolTip1.SetToolTip(Me.btn_remItem, "Remove object from list")
        '
        'btn_remLayer
        '
        Me.btn_remLayer.Location = New System.Drawing.Point(8, 104)
        Me.btn_remLayer.Name = "btn_remLayer"
        Me.btn_remLayer.Size = New System.Drawing.Size(88, 25)
        Me.btn_remLayer.TabIndex = 3
        Me.btn_remLayer.Text = "Ignore Layer"
        Me.ToolTip1.SetToolTip(Me.btn_remLayer, "Remove layer from list")
        '
        'btn_cancelScan
        '
        Me.btn_cancelScan.Location = New System.Drawing.Point(8, 72)
        Me.btn_cancelScan.Name = "btn_cancelScan"
        Me.btn_cancelScan.Size = New System.Drawing.Size(88, 25)
        Me.btn_cancelScan.TabIndex = 2
        Me.btn_cancelScan.Text = "Cancel Scan"
        '
        'btn_scan
        '
        Me.btn_scan.Location = New System.Drawing.Point(8, 40)
        Me.btn_scan.Name = "btn_scan"
        Me.btn_scan.Size = New System.Drawing.Size(88, 25)
        Me.btn_scan.TabIndex = 1
        Me.btn_scan.Text = "Scan"
        '
        'btn_clear
        '
        Me.btn_clear.Location = New System.Drawing.Point(8, 8)
        Me.btn_clear.Name = "btn_clear"
        Me.btn_clear.Size = New System.Drawing.Size(88, 25)
        Me.btn_clear.TabIndex = 0
        Me.btn_clear.Text = "Clear Lists"
        '
        'lst_layers
        '
        Me.lst_layers.Dock = System.Windows.Forms.DockStyle.Top
        Me.lst_layers.Location = New System.Drawing.Point(0, 0)
        Me.lst_layers.Name = "lst_layers"
        Me.lst_layers.Size = New System.Drawing.Size(212, 82)
        Me.lst_layers.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.lst_layers, "Layer listing")
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 82)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(212, 4)
        Me.Splitter1.TabIndex = 2
        Me.Splitter1.TabStop = False
        '
        'lst_objects
        '
        Me.lst_objects.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lst_objects.Location = New System.Drawing.Point(0, 86)
        Me.lst_objects.Name = "lst_objects"
        Me.lst_objects.Size = New System.Drawing.Size(212, 173)
        Me.lst_objects.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.lst_objects, "List of empty objects")
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(316, 265)
        Me.Controls.Add(Me.lst_objects)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.lst_layers)
        Me.Controls.Add(Me.Panel1)
        Me.MinimumSize = New System.Drawing.Size(324, 292)
        Me.Name = "Form1"
        Me.Text = "Delete Empty Objects"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

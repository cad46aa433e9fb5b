' Remembers the position of the vertex-check window between runs. It saves the position in twips
' under the application title when the window closes, and restores it on load, falling back to 0,0
' when nothing is stored.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support
Friend Class FrmCheckVert
    Inherits System.Windows.Forms.Form

    Private Sub FrmCheckVert_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The stored values are twips, so they are converted to pixels here. They must be readable
        ' as numbers for CSng to succeed.
        Me.Left = VB6.TwipsToPixelsX(CSng(GetSetting(My.Application.Info.Title, "Settings", "CVLeft", CStr(0))))
        Me.Top = VB6.TwipsToPixelsY(CSng(GetSetting(My.Application.Info.Title, "Settings", "CVTop", CStr(0))))
        CheckVertexText.Text = ""
        CheckvertexPos.Text = ""

    End Sub

    Private Sub FrmCheckVert_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' A minimized window's coordinates are not kept, so the last normal position stays stored.
        If Me.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
            SaveSetting(My.Application.Info.Title, "Settings", "CVLeft", CStr(VB6.PixelsToTwipsX(Me.Left)))
            SaveSetting(My.Application.Info.Title, "Settings", "CVTop", CStr(VB6.PixelsToTwipsY(Me.Top)))
        End If
    End Sub

End Class

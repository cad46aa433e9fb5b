' Asks how a drawing that clashes on import should be handled, showing names from IMPORT and
' writing the choice back to IMPORT: replace or merge the layer, cancel, and whether to ask again.
Option Strict Off
Option Explicit On

Friend Class ReplaceForm
    Inherits System.Windows.Forms.Form
#Region "Upgrade Support "
    Private Shared m_vb6FormDefInstance As ReplaceForm
    Private Shared m_InitializingDefInstance As Boolean
    Public Shared Property DefInstance() As ReplaceForm
        Get
            ' A disposed form cannot be shown again, so a closed instance is replaced with a new
            ' one on the next access.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New ReplaceForm
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As ReplaceForm)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region

    Private Sub AskNoBtn_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AskNoBtn.CheckedChanged
        ' Checked is late-bound on the Object sender under Option Strict Off; the unchecking event
        ' of the paired button leaves the flag alone.
        If eventSender.Checked Then IMPORT.clashing_ask_again = False
    End Sub


    Private Sub AskYesBtn_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AskYesBtn.CheckedChanged
        If eventSender.Checked Then IMPORT.clashing_ask_again = True
    End Sub

    Private Sub ClashCancelBtn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ClashCancelBtn.Click
        DefInstance.Close()
        ' The form is closed first, then the transfer is aborted with this reason.
        Call GDSTRAN1.transfer_abort("User pressed cancel")
    End Sub

    Private Sub ClashMergeBtn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ClashMergeBtn.Click
        DefInstance.Close()
        IMPORT.clashing_replace_layer = False
    End Sub


    Private Sub ClashReplaceBtn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ClashReplaceBtn.Click
        DefInstance.Close()
        IMPORT.clashing_replace_layer = True
    End Sub

    Private Sub ReplaceForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The labels are filled at load time, so IMPORT's clashing names must be set before the
        ' form is shown.
        ClashDrawLabel.Text = ("Drawing " & IMPORT.clashing_drawing_name & " from filegroup")
        ClashFGBLabel.Text = IMPORT.clashing_fgb_name
    End Sub
End Class

Option Strict Off
Option Explicit On

''' <summary>
''' Lists a project's aliases (select_import_alias fills alias_list, the title and the frame's
''' text); OK leaves the chosen name in aliasName.
''' </summary>
Friend Class AliasForm
#Region "Upgrade Support "
    Private Shared m_vb6FormDefInstance As AliasForm
    Public Shared Property DefInstance() As AliasForm
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = New AliasForm
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As AliasForm)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region

    Private Sub OKBtn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKBtn.Click
        aliasName = alias_list.Text
        DefInstance.Close()
    End Sub
End Class

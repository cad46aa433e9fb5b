' Export dialog form with one shared default instance, created lazily or adopted when it is the
' start-up form. Cancel hides the dialog and aborts the transfer with a message, while OK only
' closes it.
Option Strict Off
Option Explicit On

Imports Dravarel.MGDS

Friend Class GDSExportFrm

#Region "Upgrade Support "
    ''' <summary>
    ''' Shared default instance; DefInstance builds a new one when this is Nothing or disposed.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As GDSExportFrm
    ''' <summary>
    ''' True only while the DefInstance getter constructs a form, so the constructor adopts that
    ''' form as the default.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean
    Public Shared Property DefInstance() As GDSExportFrm
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New GDSExportFrm()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As GDSExportFrm)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        ' An existing default is never replaced here, so later instances remain independent.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' Errors from the reflection lookup are swallowed, leaving no default set.
                Try
                    'For the start-up form, the first instance created is the default instance.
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
#End Region

    Private Sub ExportCancelBtn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ExportCancelBtn.Click
        ' Hides the shared default instance, which may not be this form, before transfer_abort
        ' runs.
        DefInstance.Hide()
        transfer_abort("Export cancelled")
    End Sub

    Private Sub ExportOKBtn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ExportOKBtn.Click
        ' A modal dialog closed is not disposed, so its list selections stay reachable through
        ' DefInstance.
        DefInstance.Close()
    End Sub

    Private Sub WindowExportList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WindowExportList.SelectedIndexChanged

    End Sub
End Class

' Dialog shown for a missing drawing: on load it displays missing_drawing_name, and its buttons
' let the user abort the transfer, skip this drawing, or set ignore_missing_drawings to skip all
' later ones. A shared default instance, created lazily through DefInstance, is the form that each
' button handler hides or closes.
Option Strict Off
Option Explicit On
Friend Class NoBIFFORM
	Inherits System.Windows.Forms.Form
	
	Private Shared m_vb6FormDefInstance As NoBIFFORM
	Private Shared m_InitializingDefInstance As Boolean
	
	Public Sub New()
		MyBase.New()
		If m_vb6FormDefInstance Is Nothing Then
			' True only while DefInstance's getter is building the form, so that new instance
			' becomes the default.
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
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
	
	Public Shared Property DefInstance() As NoBIFFORM
		Get
			' A disposed form cannot be shown again, so a closed default instance is replaced by a
			' fresh one on the next access.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New NoBIFFORM()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As NoBIFFORM)
			m_vb6FormDefInstance = Value
		End Set
	End Property
	
	Private Sub CancelBtn1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelBtn1.Click
		NoBIFFORM.DefInstance.Hide()
		Call GDSTRAN1.transfer_abort("User pressed cancel")
	End Sub
	
	Private Sub NoBIFFORM_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Shows the drawing found missing.
		DrawingLabel.Text = missing_drawing_name
	End Sub
	
	Private Sub IgnoreAllBtn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles IgnoreAllBtn.Click
		' Only Ignore All sets this flag; Ignore just closes.
		ignore_missing_drawings = True
		NoBIFFORM.DefInstance.Close()
	End Sub
	
	Private Sub IgnoreBtn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles IgnoreBtn.Click
		NoBIFFORM.DefInstance.Close()
	End Sub
End Class

' Menu-driven form whose handlers set the shared values debug_level, For_Import and openBif before
' calling gdstran_Main, so those values must be in place before that call. One shared default
' instance lives in m_vb6FormDefInstance. DefInstance creates it on demand. The constructor stores
' itself there when created that way, or when this form is the entry point's declaring type.
' Closing the form clears it. Each Popup handler forwards to its Click handler, so opening a menu
' has the same effect as clicking it.
Option Strict Off
Option Explicit On
Partial Friend Class StatusForm
	Public Sub New()
		MyBase.New()
		' Only the first instance becomes the default; later instances leave the stored one
		' unchanged.
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				' Any failure while reading the entry point is swallowed, leaving no default
				' instance stored.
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
#Region "Upgrade Support "
	Private Shared m_vb6FormDefInstance As StatusForm
	Private Shared m_InitializingDefInstance As Boolean
	Public Shared Property DefInstance() As StatusForm
		Get
			' A disposed instance is replaced, so the getter always returns a form that is not
			' disposed.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				' This flag makes the constructor store the new form even when it is not the
				' start-up form.
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New StatusForm
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As StatusForm)
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region 
	
	Private Sub ExitButton_Click()
		End
	End Sub
	
	Private Sub SelectTDF_Click()
		
	End Sub
	
	Private Sub StatusForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        
        ' Starts at debug level 1 with its item ticked; mnu_debug_2 is not touched here.
        debug_level = 1
        mnu_debug_1.Checked = True
		
	End Sub
	
	Private Sub StatusForm_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		'FOR ANOTHER APPLICATION TO USE ANY FORM'S METHODS AND PROPER-
		'TIES, YOU MUST SET THE VALUE OF THE FORM'S DEFAULT INSTANCE
		'TO NOTHING.  FAILURE TO DO SO COULD CAUSE STRANGE BEHAVIOR IN
		'YOUR APPLICATION.
		DefInstance = Nothing
	End Sub
	
	
	Public Sub mnu_debug_1_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnu_debug_1.Popup
		mnu_debug_1_Click(eventSender, eventArgs)
	End Sub
	
	Public Sub mnu_debug_1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnu_debug_1.Click
        ' The two debug items act as a pair: each click sets debug_level and unticks the other
        ' item.
        debug_level = 1
        mnu_debug_1.Checked = True
		mnu_debug_2.Checked = False
	End Sub
	
	Public Sub mnu_debug_2_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnu_debug_2.Popup
		mnu_debug_2_Click(eventSender, eventArgs)
	End Sub
	
	Public Sub mnu_debug_2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnu_debug_2.Click
        debug_level = 2
		mnu_debug_1.Checked = False
		mnu_debug_2.Checked = True
	End Sub
	
	Public Sub mnu_exit_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnu_exit.Popup
		mnu_exit_Click(eventSender, eventArgs)
	End Sub
	
	Public Sub mnu_exit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnu_exit.Click
        Me.Close()
	End Sub
	
	Public Sub mnu_export_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnu_export.Popup
		mnu_export_Click(eventSender, eventArgs)
	End Sub
	
	Public Sub mnu_export_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnu_export.Click
        ' Export runs gdstran_Main with both flags False; import uses (True, False) and MenuItem1
        ' uses (False, True).
        For_Import = False
        openBif = False
        gdstran_Main()
	End Sub
	
	Public Sub mnu_import_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnu_import.Popup
		mnu_import_Click(eventSender, eventArgs)
	End Sub
	
	Public Sub mnu_import_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnu_import.Click
        For_Import = True
        openBif = False
        gdstran_Main()
	End Sub

  Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' Both flags are set on every run because they are shared, so a value left by an earlier
        ' run is overwritten.
        openBif = True
        For_Import = False
        gdstran_Main()
  End Sub
End Class

''' <summary>
''' Declares SetWindowPos from user32 along with its window-order constants (HWND_TOPMOST,
''' HWND_NOTOPMOST and others) and flag constants, plus the user-facing error message strings and
''' the MicroGDS title. GeoInfo holds a shape's area together with its gravity, moment and radius
''' vectors, and mduTriangle's moment routine fills in its Moment field.
''' </summary>
Module mduGlobal

	Public Declare Function SetWindowPos Lib "user32" (ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
	Public Const HWND_NOTOPMOST As Short = -2
	Public Const HWND_TOPMOST As Short = -1
	Public Const HWND_TOP As Short = 0
	Public Const HWND_BOTTOM As Short = 1
	Public Const SWP_NOACTIVATE As Short = &H10S
	Public Const SWP_NOMOVE As Short = &H2S
	Public Const SWP_NOSIZE As Short = &H1S
	Public Const SWP_SHOWWINDOW As Short = &H40S

	Public Const errMessage_NoSelection As String = "Nothing selected"
	Public Const errMessage_NotLine As String = "Not a line item"
	Public Const errMessage_NotClosed As String = "Not a closed line"
	Public Const errMessage_Intersected As String = "Include Self-Intersected line" & vbCrLf & "Continue?"
	Public Const errMessage_NoConversation As String = "No Conversation"

	Public Const microGDS_Title As String = "MicroGDS"

	Public Structure GeoInfo
		Dim Area As Double
		Dim Gravity As Dravarel.MGDS.Cad.Vector
		Dim Moment As Dravarel.MGDS.Cad.Vector
		Dim Radius As Dravarel.MGDS.Cad.Vector
	End Structure
End Module

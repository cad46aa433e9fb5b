' Shared state: the session id used to start conversations, the match flags MatchProperties reads,
' and size and tolerance constants.
Imports Dravarel.MGDS

Module MGlobals

	Friend Const EG_ARC_GRID_SIZE As Single = 500
	Friend Const DEFAULT_BULGE As Double = 0.5
	Friend MySessionId() As Integer = New Integer(0) {}
	Friend cadTitle As String
	Friend matchLay As Boolean = True
	Friend matchObj As Boolean = True
	Friend matchCol As Boolean = True
	Friend matchLine As Boolean = True
	Friend matchChar As Boolean = True
	Friend Const DBL_TOL As Double = 0.001

End Module

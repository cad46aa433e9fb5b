Imports Dravarel.MGDS

Module MUtilities

	' **********************************************************************************************
	'
	'   @func				Snapped |           Hit |  ask user to supply a point
	'							input:				  via the pick menu
	'                                     sPrompt              prompt for the user
	'                                     oSnap                snap mode
	'                      output	        TcvPos               position of the snap point
	'
	'   @rdesc				snap
    Function Hit(ByRef sPrompt As String, ByRef oSnap As Snap, ByRef TcvPos As Cad.Vector) As Snapped
		' **********************************************************************************************


		Dim answer As String = ""

		' Asks for one point with the given prompt and snap. GetArg's string output is dropped,
		' and the returned Snapped tells the caller whether the pick succeeded.
		Hit = Cad.GetArg(TcvPos, answer, sPrompt, oSnap)


	End Function ' Hit

End Module

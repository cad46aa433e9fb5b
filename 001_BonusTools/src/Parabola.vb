' Draws a parabola as a chain of circular arcs through two points, with a given tangent direction
' at each point, taken from picks in the CAD session. CreateParabolaPP snaps each point and reads
' the tangent from the primitive under it. CreateParabolaLL snaps two tangent lines and moves the
' points to typed distances from the lines' intersection. Both entry routines reject collinear or
' parallel input, then pass to fParabolaPPMain, which rotates the data, fits y = (x - A)^2 / (4M)
' + B, samples points and tangents, rotates them back and turns each span into a bulge. Most
' helpers return -1 for success or true and 0 otherwise, but fCheckTwoPointOnTheSameLine returns
' -1 to reject. Several helpers also write the shared field rv, which callers read straight after
' their own call.
Option Strict Off
Option Explicit On
Imports System.Diagnostics
Module Parabola
	''' <summary>
	''' Shared status value, overwritten by many routines, including nested calls, so it is only
	''' meaningful right after the call that set it.
	''' </summary>
	Friend rv As Integer
	Friend errMsg As String
	
	''' <summary>
	''' Point-and-tangent entry: two snapped points, each paired with a direction, are checked and
	''' passed to fParabolaPPMain.
	''' </summary>
	Public Sub CreateParabolaPP()
		Dim Curr As Dravarel.MGDS.Conversation
		Dim cap As String
		
		cap = ""
		Curr = New Dravarel.MGDS.Conversation
		
		Try
			Curr.Start(MySessionId(0), 30000)
			
			Dim cvPoint1, cvGridP1, cvPoint2, cvGridP2 As Dravarel.MGDS.Cad.Vector
			Dim message As String
			
			message = "First Point on the tangent line"
			' Reads the session window caption so that AppActivate can bring that window forward
			' before the user picks.
			Dravarel.MGDS.Cad.GetTitle(cap)
			'assume the caption as the same at the beginning and end of selecting
			
			AppActivate(cap)
			rv = fGetPointMain(cvPoint1, cvGridP1, message)
			' Exit Sub inside Try still runs the Finally block, so the conversation is stopped on
			' cancel as well.
			If rv = 0 Then Exit Sub
			
			message = "Second Point on the tangent line"
			rv = fGetPointMain(cvPoint2, cvGridP2, message)
			If rv = 0 Then Exit Sub
			
			rv = fCheckTwoPointOnTheSameLine(cvPoint1, cvGridP1, cvPoint2, cvGridP2)
			' A result of -1 means the points share a tangent line or the tangents are parallel;
			' the message has already been shown.
			If rv = -1 Then Exit Sub
			
			rv = fParabolaPPMain(cvPoint1, cvGridP1, cvPoint2, cvGridP2)
			
		Catch ex As Exception
			MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Error message")
			
		Finally
			' Start may have thrown before the conversation was running, so Stop is called only if
			' it actually started.
			If Curr.Started Then Curr.Stop()
			
		End Try
	End Sub
	
	''' <summary>
	''' Line-and-length entry: each pick gives a point on a tangent line and its direction, plus a
	''' typed length that later decides where the parabola touches that line.
	''' </summary>
	Public Sub CreateParabolaLL()
		Dim Curr As New Dravarel.MGDS.Conversation
		
		Try
			Curr.Start(MySessionId(0), 30000)
			
			Dim cvPoint1, cvGridP1, cvPoint2, cvGridP2 As Dravarel.MGDS.Cad.Vector
			Dim length1, length2 As Double
			Dim message As String
			
			message = "Start Length"
			rv = fGetPointAndLengthMain(cvPoint1, cvGridP1, length1, message)
			If rv = 0 Then Exit Sub
			
			message = "End Length"
			rv = fGetPointAndLengthMain(cvPoint2, cvGridP2, length2, message)
			If rv = 0 Then Exit Sub
			
			' Overwrites cvPoint1 and cvPoint2 in place; a result of 0 means one of the lines is
			' too close to vertical.
			rv = fCalcPointsFromLength(cvPoint1, cvGridP1, length1, cvPoint2, cvGridP2, length2)
			If rv = 0 Then Exit Sub
			
			rv = fCheckTwoPointOnTheSameLine(cvPoint1, cvGridP1, cvPoint2, cvGridP2)
			If rv = -1 Then Exit Sub
			
			rv = fParabolaPPMain(cvPoint1, cvGridP1, cvPoint2, cvGridP2)
			
		Catch ex As Exception
			MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Error message")
			
		Finally
			If Curr.Started Then Curr.Stop()
			
		End Try
	End Sub
	
	''' <summary>
	''' Replaces cvA and cvB with points on their own lines, placed relative to the two lines'
	''' intersection. Returns -1 on success, or 0 (the default of And_rv) when rejected.
	''' </summary>
	Public Function fCalcPointsFromLength(ByRef cvA As Dravarel.MGDS.Cad.Vector, ByRef cvLineA As Dravarel.MGDS.Cad.Vector, ByRef LengA As Double, ByRef cvB As Dravarel.MGDS.Cad.Vector, ByRef cvLineB As Dravarel.MGDS.Cad.Vector, ByRef lengB As Double) As Integer
		Dim cvDa As Dravarel.MGDS.Cad.Vector
		Dim cvDb As Dravarel.MGDS.Cad.Vector
		Dim cvCrossP As Dravarel.MGDS.Cad.Vector
		
		rv = fCalcIntersectionFromTwoLine(cvA, cvLineA, cvB, cvLineB, cvCrossP)
		
		fCVSubtract(cvDa, cvCrossP, cvA)
		fCVSubtract(cvDb, cvCrossP, cvB)
		
		Dim And_rv As Integer
		Dim SMALL_VALUE As Double = 0.00000001
		
		' The scale below divides by the x difference, so an x difference within 1e-8 of zero is
		' rejected before it can divide.
		If Math.Abs(cvDa.x) <= SMALL_VALUE Or Math.Abs(cvDb.x) <= SMALL_VALUE Then
			Call ifuncAppActivate()
			MsgBox("Selected Line is parallel to Y axes", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.OKOnly Or MsgBoxStyle.SystemModal, "Parabola")

		Else
			Dim lTemp As Double
			' The length is measured along x, not along the line: a difference of (2, 1) with
			' LengA 4 scales by 2 to (4, 2), which gives an x distance of 4.
			lTemp = LengA / Math.Abs(cvDa.x)
			fCVMultiplication(cvDa, cvDa, lTemp)
			
			lTemp = lengB / Math.Abs(cvDb.x)
			fCVMultiplication(cvDb, cvDb, lTemp)
			
			fCVAdd(cvA, cvCrossP, cvDa)
			fCVAdd(cvB, cvCrossP, cvDb)  'calc two points
			
			And_rv = -1
		End If
		
		fCalcPointsFromLength = And_rv
	End Function
	
	''' <summary>
	''' Brings this process's window to the front so the following message box or input box is
	''' visible; any activation error is ignored.
	''' </summary>
	Public Sub ifuncAppActivate()
		On Error Resume Next
		AppActivate(Diagnostics.Process.GetCurrentProcess.ProcessName)
		On Error GoTo 0
	End Sub
	
	''' <summary>
	''' Computes the bulge of an arc that leaves cvP along cvLineP and ends at cvQ. The arc's centre
	''' is found where the perpendicular to the tangent at P meets the chord's perpendicular
	''' bisector.
	''' </summary>
	Public Function fCalcBulgeFromTwoPoint(ByRef bulge As Double, ByRef cvP As Dravarel.MGDS.Cad.Vector, ByRef cvLineP As Dravarel.MGDS.Cad.Vector, ByRef cvQ As Dravarel.MGDS.Cad.Vector) As Integer  'attention:no arc
		Dim cvDiff, cvChordMid, cvBisector, cvT, cvB, cvC, Z As Dravarel.MGDS.Cad.Vector
		Dim angleBetweenB_C As Double
		
		Z.z = 1
		
		fCVNormalVector(cvB, Z, cvLineP)
		fCVMidPoint(cvChordMid, cvP, cvQ)
		fCVSubtract(cvDiff, cvP, cvQ)
		fCVNormalVector(cvBisector, Z, cvDiff)
		
		' cvB and cvBisector are the fCVNormalVector results with the z unit vector, used as the
		' two line directions. Z starts zeroed, so only its z is 1.
		rv = fCalcIntersectionFromTwoLine(cvP, cvB, cvChordMid, cvBisector, cvT)
		
		fCVSubtract(cvB, cvT, cvP)
		fCVSubtract(cvC, cvT, cvQ)
		
		fCVAngleTwoVector(angleBetweenB_C, cvB, cvC)
		' The bulge is the tangent of a quarter of the included angle; the angle here carries no
		' sign, so callers negate the bulge for the reversed direction.
		bulge = Math.Tan(angleBetweenB_C / 4)
	End Function
	
	''' <summary>
	''' Tests whether cvQ lies on the arc from cvP1 to cvP2 with the given bulge. On success it
	''' writes the tangent at cvQ into cvGradient and returns -1; otherwise it returns 0. bulge must
	''' not be zero, since it is divided by.
	''' </summary>
	Public Function fCalcIsPointOnTheArc(ByRef cvP1 As Dravarel.MGDS.Cad.Vector, ByRef cvP2 As Dravarel.MGDS.Cad.Vector, ByRef cvQ As Dravarel.MGDS.Cad.Vector, ByRef bulge As Double, ByRef cvAxis As Dravarel.MGDS.Cad.Vector, ByRef cvGradient As Dravarel.MGDS.Cad.Vector) As Integer
		Dim cvM, cvT1, cvT2, cvN, cvNT As Dravarel.MGDS.Cad.Vector
		Dim cvA, cvC, cvZ, cvZtemp As Dravarel.MGDS.Cad.Vector
		
		Dim lengB, lengC As Double
		
		fCalcIsPointOnTheArc = 0
		Dim SMALL_VALUE As Double = 0.00000001
		
		fCVSubtract(cvZ, cvP1, cvP2)
		fCVNormalVector(cvM, cvZ, cvAxis)
		fCVCopy(cvZtemp, cvM)
		fCVCopy(cvNT, cvM)
		
		Dim lTemp As Double
		' The chord midpoint is shifted along cvM by (1/b - b)/4 of cvM, which is the offset of
		' the arc centre for a bulge b; with b = 1 (a semicircle) the offset is 0 and cvT1 is the
		' midpoint.
		lTemp = -(1 / bulge - bulge) / 2
		fCVMultiplication(cvNT, cvNT, lTemp)
		
		fCVAdd(cvNT, cvNT, cvP1)
		fCVAdd(cvNT, cvNT, cvP2)
		
		lTemp = 0.5
		fCVMultiplication(cvT1, cvNT, lTemp)
		
		' Shifting by (b + 1/b)/4 of cvM, one radius, gives cvT2, the point of the circle on the
		' side opposite the arc's middle.
		lTemp = -(bulge + 1 / bulge) / 4
		fCVMultiplication(cvZtemp, cvZtemp, lTemp)
		
		fCVAdd(cvT2, cvT1, cvZtemp)
		
		lTemp = -1
		fCVMultiplication(cvZtemp, cvZtemp, lTemp)
		
		fCVAdd(cvN, cvT1, cvZtemp)
		
		fCVSubtract(cvA, cvT1, cvP1)
		fCVLength(lengB, cvA)
		fCVSubtract(cvC, cvT1, cvQ)
		fCVLength(lengC, cvC)
		
		' cvQ must lie at the same distance from the centre as cvP1, to within 1e-8.
		If Math.Abs(lengB - lengC) > SMALL_VALUE Then
		Else
			' cvQ counts as on the arc only when the segment from cvT2 to cvQ crosses the chord,
			' that is, when cvQ is on the far side of the chord from cvT2.
			rv = fCalcIsTwoLineIntersect(cvP1, cvP2, cvT2, cvQ)  ' not end point of line
			If rv = 0 Then
			Else
				' The tangent at cvQ is taken perpendicular to the radius cvC.
				fCVNormalVector(cvGradient, cvC, cvAxis)
				fCalcIsPointOnTheArc = -1
			End If
		End If
	End Function
	
	''' <summary>
	''' Segment crossing test: returns -1 unless either segment's end points lie strictly on the
	''' same side of the other segment.
	''' </summary>
	Public Function fCalcIsTwoLineIntersect(ByRef cvP1 As Dravarel.MGDS.Cad.Vector, ByRef cvP2 As Dravarel.MGDS.Cad.Vector, ByRef cvQ1 As Dravarel.MGDS.Cad.Vector, ByRef cvQ2 As Dravarel.MGDS.Cad.Vector) As Integer
		Dim TP1P2Q1 As Double
		Dim TP1P2Q2 As Double
		Dim TQ1Q2P1 As Double
		Dim TQ1Q2P2 As Double
		
		fCalcIsTwoLineIntersect = 0
		
		Call fCalcAreaTriangle(TP1P2Q1, cvP1, cvP2, cvQ1)
		Call fCalcAreaTriangle(TP1P2Q2, cvP1, cvP2, cvQ2)
		
		' A zero area, meaning an end point on the other line, does not give a product above 0, so
		' touching counts as crossing.
		If TP1P2Q1 * TP1P2Q2 > 0 Then
			
		Else
			Call fCalcAreaTriangle(TQ1Q2P1, cvQ1, cvQ2, cvP1)
			Call fCalcAreaTriangle(TQ1Q2P2, cvQ1, cvQ2, cvP2)
			If TQ1Q2P1 * TQ1Q2P2 > 0 Then
				
			Else
				fCalcIsTwoLineIntersect = -1
			End If
		End If
	End Function
	
	''' <summary>
	''' Signed area: half the z component of fCVNormalVector applied to the two edge vectors; its
	''' sign gives which side of P1-P2 the point P3 lies on.
	''' </summary>
	Private Sub fCalcAreaTriangle(ByRef Area As Double, ByRef cvP1 As Dravarel.MGDS.Cad.Vector, ByRef cvP2 As Dravarel.MGDS.Cad.Vector, ByRef cvP3 As Dravarel.MGDS.Cad.Vector)
		Dim Z1, Z2 As Dravarel.MGDS.Cad.Vector
		Dim Z3 As Dravarel.MGDS.Cad.Vector
		
		Call fCVSubtract(Z1, cvP1, cvP2)
		Call fCVSubtract(Z2, cvP1, cvP3)
		Call fCVNormalVector(Z3, Z1, Z2)
		Area = Z3.z / 2
	End Sub
	
	''' <summary>
	''' Intersects the lines P + T*LineP and Q + s*LineQ in x and y only, leaving cvIntersection.z
	''' unchanged; it always returns -1.
	''' </summary>
	Function fCalcIntersectionFromTwoLine(ByRef cvP As Dravarel.MGDS.Cad.Vector, ByRef cvLineP As Dravarel.MGDS.Cad.Vector, ByRef cvQ As Dravarel.MGDS.Cad.Vector, ByRef cvLineQ As Dravarel.MGDS.Cad.Vector, ByRef cvIntersection As Dravarel.MGDS.Cad.Vector) As Integer
		Dim T As Double
		
		' Example: P (0,0) with direction (1,0), Q (2,-1) with direction (0,1) gives T = 2/1 = 2
		' and intersection (2,0). Parallel directions make the divisor zero, and the Double result
		' becomes infinite or NaN with no error raised.
		T = (-cvLineQ.y * (cvP.x - cvQ.x) + cvLineQ.x * (cvP.y - cvQ.y)) / (cvLineQ.y * cvLineP.x - cvLineQ.x * cvLineP.y)
		
		cvIntersection.x = cvP.x + T * cvLineP.x
		cvIntersection.y = cvP.y + T * cvLineP.y
		
		fCalcIntersectionFromTwoLine = -1
	End Function
	
	''' <summary>
	''' Computes a unit direction from the two tangent lines and their intersection; fParabolaPPMain
	''' rotates this direction onto the x axis.
	''' </summary>
	Function fCalcGradientOfDirectrix(ByRef cvGradient As Dravarel.MGDS.Cad.Vector, ByRef cvP As Dravarel.MGDS.Cad.Vector, ByRef cvLineP As Dravarel.MGDS.Cad.Vector, ByRef cvQ As Dravarel.MGDS.Cad.Vector, ByRef cvLineQ As Dravarel.MGDS.Cad.Vector) As Integer
		Dim cvDiff1, cvDiff2, cvI_DP1 As Dravarel.MGDS.Cad.Vector
		Dim LengI_DP1, LengI_DP2 As Double 'length between cvI and cvP
		Dim k, angleI_DP1, angleI_DP2 As Double
		Dim pi As Double
		
		fCalcGradientOfDirectrix = -1
		
		pi = Math.PI
		
		rv = fCalcIntersectionFromTwoLine(cvP, cvLineP, cvQ, cvLineQ, cvI_DP1)
		fCVSubtract(cvDiff1, cvI_DP1, cvP)
		fCVSubtract(cvDiff2, cvI_DP1, cvQ)
		fCVLength(LengI_DP1, cvDiff1)
		fCVLength(LengI_DP2, cvDiff2)
		fCVAngle(angleI_DP1, cvDiff1)
		fCVAngle(angleI_DP2, cvDiff2)
		
		Dim angleD As Double
		' When the summed sine terms are exactly zero the direction is vertical, which avoids
		' dividing by zero.
		If LengI_DP1 * Math.Sin(angleI_DP1) + LengI_DP2 * Math.Sin(angleI_DP2) = 0 Then
			angleD = pi / 2
		Else
			' The direction (1, k) is perpendicular to the vector whose components are the summed
			' cosine terms and the summed sine terms.
			k = -(LengI_DP1 * Math.Cos(angleI_DP1) + LengI_DP2 * Math.Cos(angleI_DP2)) / (LengI_DP1 * Math.Sin(angleI_DP1) + LengI_DP2 * Math.Sin(angleI_DP2))
			angleD = Math.Atan(k)
		End If
		cvGradient.x = Math.Cos(angleD)
		cvGradient.y = Math.Sin(angleD)
	End Function
	
	''' <summary>
	''' Fits y = (x - A)^2 / (4M) + B, whose slope is (x - A)/(2M), to the slopes K1 at P and K2 at
	''' Q; the tangent directions must have non-zero x, and K1 must differ from K2.
	''' </summary>
	Function fCalcParabolaFormula(ByRef M As Double, ByRef A As Double, ByRef B As Double, ByRef cvP As Dravarel.MGDS.Cad.Vector, ByRef cvLineP As Dravarel.MGDS.Cad.Vector, ByRef cvQ As Dravarel.MGDS.Cad.Vector, ByRef cvLineQ As Dravarel.MGDS.Cad.Vector) As Integer
		
		Dim K1, K2 As Double
		
		K1 = cvLineP.y / cvLineP.x
		K2 = cvLineQ.y / cvLineQ.x
		' Example: P (-1,1) with slope -2 and Q (1,1) with slope 2 give A = 0, M = 0.25 and B = 0,
		' which is y = x^2.
		A = (K1 * cvQ.x - K2 * cvP.x) / (K1 - K2)
		M = (cvP.x - A) / (2 * K1)
		B = cvP.y - (cvP.x - A) ^ 2 / (4 * M)
	End Function
	
	''' <summary>
	''' Returns -1 and shows a message when P and Q lie on the line of either tangent or the
	''' tangents are parallel; returns 0 when the input can form a parabola.
	''' </summary>
	Function fCheckTwoPointOnTheSameLine(ByRef cvP As Dravarel.MGDS.Cad.Vector, ByRef cvLineP As Dravarel.MGDS.Cad.Vector, ByRef cvQ As Dravarel.MGDS.Cad.Vector, ByRef cvLineQ As Dravarel.MGDS.Cad.Vector) As Integer
		Dim cvDiff As Dravarel.MGDS.Cad.Vector
		
		Dim Message1, Message2 As String
		Message1 = "Cannot create parabola."
		Message2 = "Two lines are parallel." & vbCrLf & Message1
		
		fCheckTwoPointOnTheSameLine = -1
		
		fCVSubtract(cvDiff, cvP, cvQ)
		If fCVParallel(cvDiff, cvLineP) = -1 Then
			Call ifuncAppActivate()
			MsgBox(Message1, MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.OKOnly Or MsgBoxStyle.SystemModal, "MicroGDS")
		ElseIf fCVParallel(cvDiff, cvLineQ) = -1 Then
			Call ifuncAppActivate()
			MsgBox(Message1, MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.OKOnly Or MsgBoxStyle.SystemModal, "MicroGDS")
		ElseIf fCVParallel(cvLineP, cvLineQ) = -1 Then
			Call ifuncAppActivate()
			MsgBox(Message2, MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.OKOnly Or MsgBoxStyle.SystemModal, "MicroGDS")
		Else
			fCheckTwoPointOnTheSameLine = 0
		End If
	End Function
	
	''' <summary>
	''' Selects the primitive under cvPos and walks its segments in order. It writes into cvLine the
	''' direction of the first segment whose line passes through cvPos, or the arc tangent when
	''' cvPos is on a bulged segment.
	''' </summary>
	Public Function fGetLineFromPoint(ByRef cvPos As Dravarel.MGDS.Cad.Vector, ByRef cvLine As Dravarel.MGDS.Cad.Vector) As Integer
		
		Dim cvLongLine1, cvP() As Dravarel.MGDS.Cad.Vector
		Dim lBulge1 As Double
		Dim i, nVerts As Integer
		Dim cvAxis As Dravarel.MGDS.Cad.Vector
		Dim priChain(0) As Dravarel.MGDS.Cad.PriTriple
		
		Call Dravarel.MGDS.Cad.SelectAdd()
		rv = Dravarel.MGDS.Cad.GetNumSelPrim()
		'
		'   Get selected primitive handle for
		'   identifying selected primitives when
		'   dealing with positions.
		Call Dravarel.MGDS.Cad.GetPriSelections(1, priChain)
		Call Dravarel.MGDS.Cad.CurLayLink(priChain(0).llink)
		Call Dravarel.MGDS.Cad.CurObjLink(priChain(0).vlink)
		Call Dravarel.MGDS.Cad.CurPriLink(priChain(0).plink)
		'
		'   Locate the Primitive vertices.
		'
		nVerts = Dravarel.MGDS.Cad.GetCurPriNP()
		' The bounds reach index nVerts, so the array holds one entry more than the vertex count.
		ReDim Preserve cvP(nVerts)
		Call Dravarel.MGDS.Cad.GetCurPriPts(nVerts, cvP)
		i = 0
		Do
			' Running past the last segment means no segment matched; the message is shown, the
			' selection is cleared and cvLine is left unchanged.
			If i > nVerts - 2 Then
				Call ifuncAppActivate()
				MsgBox("Error occured", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.OKOnly Or MsgBoxStyle.SystemModal, "MicroGDS")
				Call Dravarel.MGDS.Cad.DeselectAll()
				Exit Function
			End If
			
			fCVSubtract(cvLongLine1, cvP(i), cvP(i + 1))
			If fCVSame(cvP(i), cvPos) Then
				Exit Do
			End If
			
			Dim cvT As Dravarel.MGDS.Cad.Vector
			Call fCVSubtract(cvT, cvP(i), cvPos)
			
			' The parallel test accepts cvPos anywhere on the infinite line through the segment,
			' so an earlier segment on the same line wins.
			If fCVParallel(cvLongLine1, cvT) = -1 Then
				Exit Do
			End If
			
			'check bulge
			Dravarel.MGDS.Cad.GetCurPriBulge(i + 1, cvAxis, lBulge1)
			' For a bulged segment, a hit replaces cvLongLine1 with the tangent at cvPos.
			If lBulge1 <> 0 Then
				rv = fCalcIsPointOnTheArc(cvP(i), cvP(i + 1), cvPos, lBulge1, cvAxis, cvLongLine1)
				If rv = -1 Then
					Exit Do
				End If
			End If
			i = i + 1
		Loop
		
		Call fCVCopy(cvLine, cvLongLine1)
		
		Call Dravarel.MGDS.Cad.DeselectAll()
	End Function
	
	''' <summary>
	''' Like fGetLineFromPoint but limited to straight segments; it also asks for a positive length.
	''' It returns -1 only when the snap and the length are both valid.
	''' </summary>
	Function fGetPointAndLengthMain(ByRef cvPoint As Dravarel.MGDS.Cad.Vector, ByRef cvGradient As Dravarel.MGDS.Cad.Vector, ByRef length As Double, ByRef pMessage As String) As Integer
		Dim cvLongLine1, cvLine As Dravarel.MGDS.Cad.Vector 'cvLongLine1:directoin of line cvLine:A point on the line
		Dim cvP() As Dravarel.MGDS.Cad.Vector
		Dim i, nVerts As Integer
		Dim pchr, tmp As String ' komentarz An input character for GetArg.
		Dim Rtn_arg As Dravarel.MGDS.Snapped ' komentarz Value returned by GetArg().
		Dim priChain(0) As Dravarel.MGDS.Cad.PriTriple
		
		
		'
		'   Initialize the input characters, arguments
		pchr = ""
		'   and coordinates. Set GetArg defaults.
		Dim tmpstr As String
		tmpstr = ""
		tmp = ""
		
		fGetPointAndLengthMain = 0
		Call Dravarel.MGDS.Cad.SelectPrim()
		
		tmpstr = "Snap tangent line"
		Do
			' Repeats until a mouse snap with one of the accepted codes; any result other than a
			' mouse snap cancels with 0.
			Rtn_arg = Dravarel.MGDS.Cad.GetArg(cvLine, pchr, tmpstr, Dravarel.MGDS.Snap.SELine)
			If Rtn_arg = Dravarel.MGDS.Snapped.Mouse Then
				If pchr = "P" Or pchr = "L" Or pchr = "T" Or pchr = "M" Or pchr = "N" Or pchr = "V" Then
					Exit Do
				End If
			Else
				Exit Function
			End If
		Loop
		'
		'   Locate the Primitive vertices.
		'
		Call Dravarel.MGDS.Cad.SelectAdd()
		' Reads the first selected primitive and makes it current, so the vertex queries below
		' apply to it.
		Call Dravarel.MGDS.Cad.GetNumSelPrim()
		Call Dravarel.MGDS.Cad.GetPriSelections(1, priChain)
		Call Dravarel.MGDS.Cad.CurLayLink(priChain(0).llink)
		Call Dravarel.MGDS.Cad.CurObjLink(priChain(0).vlink)
		Call Dravarel.MGDS.Cad.CurPriLink(priChain(0).plink)
		nVerts = Dravarel.MGDS.Cad.GetCurPriNP()
		ReDim Preserve cvP(nVerts)
		Call Dravarel.MGDS.Cad.GetCurPriPts(nVerts, cvP)
		i = 0
		Do
			' Only straight segments are checked here, so a point on an arc finds no match.
			If i > nVerts - 2 Then
				Call ifuncAppActivate()
				MsgBox("Arc is not supported", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.OKOnly Or MsgBoxStyle.SystemModal, "MicroGDS")
				Call Dravarel.MGDS.Cad.DeselectAll()
				Exit Function
			End If
			
			Dim cvT As Dravarel.MGDS.Cad.Vector
			Call fCVSubtract(cvLongLine1, cvP(i), cvP(i + 1))
			If fCVSame(cvP(i), cvLine) Then
				Exit Do
			End If
			
			Call fCVSubtract(cvT, cvP(i), cvLine)
			If fCVParallel(cvLongLine1, cvT) = -1 Then
				Exit Do
			End If
			i = i + 1
		Loop
		
		Call fCVCopy(cvPoint, cvLine)
		Call fCVCopy(cvGradient, cvLongLine1)
		
		
		Call Dravarel.MGDS.Cad.DeselectAll()
		cvP = Nothing
		Call ifuncAppActivate()
		tmp = InputBox(pMessage, "Parabola")
		If tmp = "" Then
			Exit Function
		End If
		
		' Text that is not a number makes CDbl throw, which reaches the Catch in the calling entry
		' routine.
		length = CDbl(tmp)
		If length <= 0 Then
			Exit Function
		End If
		fGetPointAndLengthMain = -1
	End Function
	
	''' <summary>
	''' Snaps a point and finds the tangent direction there. Returns -1 with cvPoint and cvLine set,
	''' or 0 when the snap is cancelled.
	''' </summary>
	Function fGetPointMain(ByRef cvPoint As Dravarel.MGDS.Cad.Vector, ByRef cvLine As Dravarel.MGDS.Cad.Vector, ByRef pMessage As String) As Integer
		
		Dim cvLongLine1, cvCut1, cvSnap As Dravarel.MGDS.Cad.Vector
		
		Dim pchr, temp As String ' komentarz An input character for GetArg.
		Dim Rtn_arg As Dravarel.MGDS.Snapped ' komentarz Value returned by GetArg().
		Dim sucsess As Integer ' komentarz Test used in loops.
		
		Dim tmpstr As String
		
		tmpstr = ""
		pchr = ""
		temp = ""
		sucsess = 0
		
		Call Dravarel.MGDS.Cad.SelectPrim()
		tmpstr = pMessage
		Do
			Rtn_arg = Dravarel.MGDS.Cad.GetArg(cvSnap, pchr, tmpstr, Dravarel.MGDS.Snap.SELine)
			If Rtn_arg = Dravarel.MGDS.Snapped.Mouse Then
				If pchr = "P" Or pchr = "L" Or pchr = "T" Or pchr = "M" Or pchr = "N" Or pchr = "V" Then
					Exit Do
				End If
			Else
				Exit Function
			End If
		Loop
		
		
		Call fCVCopy(cvPoint, cvSnap) 'cvPoint : selected snap
		
		' For codes P and V, which the code treats as a vertex, the direction is ambiguous, so a
		' second pick on the tangent line is required.
		If pchr = "P" Or pchr = "V" Then
			tmpstr = "Selected point is a vertex."
			
			tmpstr = "Select a tangent line."
			Call ifuncAppActivate()
			MsgBox(tmpstr, MsgBoxStyle.OKOnly Or MsgBoxStyle.Information Or MsgBoxStyle.SystemModal)
			
			Do
				Rtn_arg = Dravarel.MGDS.Cad.GetArg(cvSnap, pchr, tmpstr, Dravarel.MGDS.Snap.SELine)
				If Rtn_arg = Dravarel.MGDS.Snapped.Mouse Then
					If pchr = "P" Or pchr = "L" Or pchr = "T" Or pchr = "M" Or pchr = "N" Or pchr = "V" Then
						rv = fGetLineFromPoint(cvSnap, cvLongLine1)
						 
						fCVSubtract(cvCut1, cvSnap, cvPoint)
						
						' The second pick is accepted only if it lies on a line through the first
						' point with that line's direction; otherwise the prompt repeats.
						rv = fCVParallel(cvLongLine1, cvCut1)
						If rv = 0 Then
							Call MsgBox("Invalid line selected.", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.OKOnly Or MsgBoxStyle.SystemModal)
						Else
							Call fCVCopy(cvLine, cvLongLine1)
							sucsess = -1
							Exit Do
						End If
					End If
				Else
					' Cancelling the second pick leaves sucsess at 0.
					Exit Do
				End If
			Loop
		Else 'not vertex
			rv = fGetLineFromPoint(cvSnap, cvLongLine1)
			Call fCVCopy(cvLine, cvLongLine1)
			sucsess = -1
		End If
		
		fGetPointMain = sucsess
	End Function
	
	''' <summary>
	''' Builds the parabola through P and Q that is tangent to LineP and LineQ, then adds it as one
	''' polyline.
	''' </summary>
	Function fParabolaPPMain(ByRef cvP As Dravarel.MGDS.Cad.Vector, ByRef cvLineP As Dravarel.MGDS.Cad.Vector, ByRef cvQ As Dravarel.MGDS.Cad.Vector, ByRef cvLineQ As Dravarel.MGDS.Cad.Vector) As Integer
		Dim bulge() As Double
		Dim cvA(), cvB As Dravarel.MGDS.Cad.Vector
		Dim cvC(), cvC1(), cvGrad(), cvNormalvector() As Dravarel.MGDS.Cad.Vector
		Dim cvRotP, cvRotLineP, cvRotQ, cvRotLineQ As Dravarel.MGDS.Cad.Vector
		Dim lM, lA, lB, lAngle As Double
		Dim i, nP As Integer
		Dim lTemp As Double
		Dim cvZ As Dravarel.MGDS.Cad.Vector
		
		cvZ.x = 0
		cvZ.y = 0
		cvZ.z = 1
		
		Dim cvD As Dravarel.MGDS.Cad.Vector
		rv = fCalcGradientOfDirectrix(cvD, cvP, cvLineP, cvQ, cvLineQ)
		
		' The rotation by -lAngle puts the direction from fCalcGradientOfDirectrix along x, so the
		' fitted parabola has a vertical axis in the rotated frame.
		fCVAngle(lAngle, cvD)
		Call fCVRotateRoundO(cvRotP, cvP, -lAngle) 'rotate
		Call fCVRotateRoundO(cvRotLineP, cvLineP, -lAngle)
		
		Call fCVRotateRoundO(cvRotQ, cvQ, -lAngle)
		Call fCVRotateRoundO(cvRotLineQ, cvLineQ, -lAngle)
		rv = fCalcParabolaFormula(lM, lA, lB, cvRotP, cvRotLineP, cvRotQ, cvRotLineQ)
		
		' cvB is the vertex (A, B) in the rotated frame.
		cvB.x = lA
		cvB.y = lB
		
		' When P and Q lie on the same side of the vertex, 17 points run from P to Q; when they
		' lie on opposite sides, 33 points pass through the vertex.
		If (cvRotP.x - cvB.x) * (cvRotQ.x - cvB.x) >= 0 Then
			nP = 16
			ReDim Preserve cvA(nP)
			For i = 0 To nP
				' x is spaced by the square root of its distance from the vertex: with offsets 1
				' and 9 and i = 8, (1 + 0.5 * 2)^2 - 1 = 3, and 3/8 of the way gives an offset of
				' 4. i = 0 gives P and i = 16 gives Q.
				lTemp = (Math.Sqrt(Math.Abs(cvRotP.x - cvB.x)) + i / 16 * (Math.Sqrt(Math.Abs(cvRotQ.x - cvB.x)) - Math.Sqrt(Math.Abs(cvRotP.x - cvB.x)))) ^ 2 - Math.Abs(cvRotP.x - cvB.x)
				lTemp = Math.Abs(lTemp / (cvRotQ.x - cvRotP.x))
				cvA(i).x = cvRotP.x + (cvRotQ.x - cvRotP.x) * lTemp
				cvA(i).y = (cvA(i).x - cvB.x) ^ 2 / (4 * lM) + cvB.y
			Next i
		Else  'begin triangle
			nP = 32
			ReDim Preserve cvA(nP)
			For i = 0 To 16
				' The fraction (16 - i)^2/256 takes P at i = 0 to the vertex at i = 16; i = 8
				' places the point at 0.25 of P's offset.
				cvA(i).x = cvB.x + (Math.Pow(16 - i, 2)) / (256) * (cvRotP.x - cvB.x)  'from two sides
				cvA(i).y = (cvA(i).x - cvB.x) ^ 2 / (4 * lM) + cvB.y
			Next i
			' Index 16 is written again as the vertex, then the points run out to Q at 32.
			For i = 16 To 32
				cvA(i).x = cvB.x + (Math.Pow(i - 16, 2)) / (256) * (cvRotQ.x - cvB.x)
				cvA(i).y = (cvA(i).x - cvB.x) ^ 2 / (4 * lM) + cvB.y
			Next i
		End If  'end triangle
		
		ReDim Preserve cvC1(nP)
		For i = 0 To nP
			cvC1(i).x = 1
			' Tangent direction (1, slope), using the slope (x - A)/(2M) of the fitted parabola.
			cvC1(i).y = (cvA(i).x - cvB.x) / (2 * lM)
		Next i
		ReDim Preserve cvC(nP)
		ReDim Preserve cvGrad(nP)
		' Rotating by +lAngle returns the points and tangents to drawing coordinates.
		For i = 0 To nP 'rotate
			fCVRotateRoundO(cvC(i), cvA(i), lAngle)
			fCVRotateRoundO(cvGrad(i), cvC1(i), lAngle)
		Next i
		ReDim Preserve bulge(nP)
		ReDim Preserve cvNormalvector(nP)
		' The spans are handled in four equal blocks, nP/4 each, with i = 0..3 when nP is 16. The
		' first and third blocks take the bulge from the start point's tangent.
		For i = 0 To nP / 4 - 1
			rv = fCalcBulgeFromTwoPoint(bulge(i), cvC(i), cvGrad(i), cvC(i + 1))
			cvNormalvector(i) = cvZ
		Next i
		For i = nP / 4 To nP / 2 - 1
			' The second and fourth blocks compute the arc backwards from the end point's tangent,
			' so the sign is flipped to keep the direction from i to i + 1.
			rv = fCalcBulgeFromTwoPoint(bulge(i), cvC(i + 1), cvGrad(i + 1), cvC(i))
			bulge(i) = -bulge(i)
			cvNormalvector(i) = cvZ
		Next i
		For i = nP / 2 To 3 * nP / 4 - 1
			rv = fCalcBulgeFromTwoPoint(bulge(i), cvC(i), cvGrad(i), cvC(i + 1))
			cvNormalvector(i) = cvZ
		Next i
		For i = 3 * nP / 4 To nP - 1
			rv = fCalcBulgeFromTwoPoint(bulge(i), cvC(i + 1), cvGrad(i + 1), cvC(i))
			bulge(i) = -bulge(i)
			cvNormalvector(i) = cvZ
		Next i
		' Adds nP + 1 vertices; the last bulge and normal entries follow no segment and keep their
		' default values.
		Dravarel.MGDS.Cad.Polyline(nP + 1, cvC, bulge, cvNormalvector)
		bulge = Nothing
		cvC = Nothing
		cvA = Nothing
		cvGrad = Nothing
		cvC1 = Nothing
		
	End Function
	
End Module

' Geometry helpers: a tolerance test for whether two CAD vectors coincide, conversion of a bulge
' factor into the centre and radius of an arc over the fixed chord (50,50) to (450,50), and an
' arctangent that picks the quadrant from separate sine and cosine.
Imports VB = Microsoft.VisualBasic

Module MGeometry
	Public Const x1 As Single = 50.0#
	Public Const min_dist As Double = 0.0001
	Public Const y1 As Single = 50.0#
	Public Const x2 As Single = 450.0#
	Public Const y2 As Single = 50.0#

	Public Function PosEqPos(ByRef pos1 As Dravarel.MGDS.Cad.Vector, ByRef pos2 As Dravarel.MGDS.Cad.Vector) As Boolean
		' Points coincide when their 3D distance is under min_dist.
		Return Math.Sqrt((pos1.x - pos2.x) ^ 2 + (pos1.y - pos2.y) ^ 2 + (pos1.z - pos2.z) ^ 2) < min_dist
	End Function


	Public Sub BulgeToArc(ByRef oBulge As Single, ByRef oCentreX As Single, ByRef oCentreY As Single, ByRef oRadius As Single)

		Dim aX As Single     'dummy X position

		' solve quadratic equation
		aX = CType(0.5 * (oBulge - (1 / oBulge)), Single)

		' Example: bulge 0.5 gives aX -0.75, centre (250,-100) and radius 250; bulge 1 gives aX 0,
		' centre (250,50) and radius 200.
		oCentreX = CType((x1 + x2 + (aX * (y1 - y2))) / 2, Single)
		oCentreY = CType((y1 + y2 + (aX * (x2 - x1))) / 2, Single)
		oRadius = CType(Math.Sqrt(System.Math.Abs((x2 - oCentreX) ^ 2) + System.Math.Abs((y1 - oCentreY) ^ 2)), Single)

	End Sub

	Public Function atan2(ByRef Sine As Double, ByRef Cosine As Double) As Double
		Dim acatan2 As Double
		Dim Pi As Double = Math.Atan(1.0) * 4.0
		' A cosine near zero returns plus or minus pi/2, and -pi/2 when the sine is also zero.
		If Math.Abs(Cosine) < 1.0E-10 Then
			If Sine > 0.0 Then
				acatan2 = Pi / 2.0
			Else
				acatan2 = -Pi / 2.0
			End If
		Else
			acatan2 = Math.Atan(System.Math.Abs(Sine / Cosine))
			' Result lies in (-pi, pi]; sine 1 and cosine -1 give pi minus pi/4, which is 3pi/4.
			If Cosine < 0 Then
				If Sine < 0 Then
					acatan2 -= Pi
				Else
					acatan2 = Pi - acatan2
				End If
			ElseIf Sine < 0 Then
				acatan2 = -acatan2
			End If
		End If
		Return acatan2
	End Function

End Module

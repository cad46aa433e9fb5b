''' <summary>
''' Computes per-triangle geometric properties. The area is half the z component of the vector
''' fCVNormalVector builds from two edge differences, each taken from the first projected point. The
''' sign of that z component therefore depends on vertex order. The gravity point is the plain
''' average of the three vertices, so (0,0,0), (3,0,0) and (0,3,0) give (1,1,0). The moment routine
''' reads Area and Gravity from the GeoInfo it is passed, so both must be set first. It uses only P1
''' and P2 relative to the gravity point, scales by Area/6, and sets Moment.z to Moment.x plus
''' Moment.y.
''' </summary>
Module mduTriangle

	Public Sub fTriangleCalcArea(ByRef Area As Double, ByRef cvP1 As Dravarel.MGDS.Cad.Vector, ByRef cvP2 As Dravarel.MGDS.Cad.Vector, ByRef cvP3 As Dravarel.MGDS.Cad.Vector)

		Dim cvA1 As Dravarel.MGDS.Cad.Vector
		Dim cvA2 As Dravarel.MGDS.Cad.Vector
		Dim cvT1 As Dravarel.MGDS.Cad.Vector
		PGeometry.fCVProjection(cvT1, cvP1)
		Dim cvT2 As Dravarel.MGDS.Cad.Vector
		PGeometry.fCVProjection(cvT2, cvP2)
		Dim cvT3 As Dravarel.MGDS.Cad.Vector
		PGeometry.fCVProjection(cvT3, cvP3)
		PGeometry.fCVSubtract(cvA1, cvT1, cvT2)
		PGeometry.fCVSubtract(cvA2, cvT1, cvT3)

		Dim cvANormal As Dravarel.MGDS.Cad.Vector
		PGeometry.fCVNormalVector(cvANormal, cvA1, cvA2)

		Area = cvANormal.z / 2


	End Sub


	Public Sub fTriangleCalcGravity(ByRef cvGravity As Dravarel.MGDS.Cad.Vector, ByRef cvP1 As Dravarel.MGDS.Cad.Vector, ByRef cvP2 As Dravarel.MGDS.Cad.Vector, ByRef cvP3 As Dravarel.MGDS.Cad.Vector)

		cvGravity.x = (cvP1.x + cvP2.x + cvP3.x) / 3
		cvGravity.y = (cvP1.y + cvP2.y + cvP3.y) / 3
		cvGravity.z = (cvP1.z + cvP2.z + cvP3.z) / 3

	End Sub

	Public Sub fTriangleCalcMoment(ByRef gSmallInfo As GeoInfo, ByRef cvP1 As Dravarel.MGDS.Cad.Vector, ByRef cvP2 As Dravarel.MGDS.Cad.Vector, ByRef cvP3 As Dravarel.MGDS.Cad.Vector)

		Dim cvTriGravP1 As Dravarel.MGDS.Cad.Vector
		PGeometry.fCVSubtract(cvTriGravP1, gSmallInfo.Gravity, cvP1)
		Dim cvTriGravP2 As Dravarel.MGDS.Cad.Vector
		PGeometry.fCVSubtract(cvTriGravP2, gSmallInfo.Gravity, cvP2)

		'/***** Calculate the Moment of Inertia *****/
		gSmallInfo.Moment.x = (System.Math.Pow(cvTriGravP1.y, 2) + cvTriGravP1.y * cvTriGravP2.y + System.Math.Pow(cvTriGravP2.y, 2)) * gSmallInfo.Area / 6
		gSmallInfo.Moment.y = (System.Math.Pow(cvTriGravP1.x, 2) + cvTriGravP1.x * cvTriGravP2.x + System.Math.Pow(cvTriGravP2.x, 2)) * gSmallInfo.Area / 6
		gSmallInfo.Moment.z = gSmallInfo.Moment.x + gSmallInfo.Moment.y

	End Sub
End Module

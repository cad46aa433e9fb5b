Module PGeometry

    ''' <summary>
    ''' Returns the angle of (x, y) from the x axis in radians, in the range -pi to pi, and z is
    ''' ignored. For example, (-1, 1) gives Atan(-1) + pi = 3*pi/4. A zero vector gives -pi/2.
    ''' </summary>
    Public Sub fCVAngle(ByRef angle As Double, ByRef cvAB As Dravarel.MGDS.Cad.Vector)
        'This function calculates the angle between a line and the x axis
        'It passes out the angle
        'It takes in the coordinates of a line

        Dim lnY, lnX As Double
        ' Pi is derived as 4 * Atan(1).
        Dim pi As Double = 4 * System.Math.Atan(1)
        Dim temp As Double

        lnX = cvAB.x ' x coordinate of line 
        lnY = cvAB.y ' y coordinate of line 

        If lnX <> 0 Then
            temp = lnY / lnX
            angle = System.Math.Atan(temp)
            If lnX < 0 And lnY >= 0 Then angle = angle + pi
            If lnX < 0 And lnY < 0 Then angle = angle - pi
        Else
            If lnY > 0 Then
                angle = pi / 2
            Else
                angle = -pi / 2
            End If
        End If

    End Sub

    Public Sub fCVLenBetweenTwoPoint(ByRef length As Double, ByRef cvP1 As Dravarel.MGDS.Cad.Vector, ByRef cvP2 As Dravarel.MGDS.Cad.Vector)
        Dim cvAB As New Dravarel.MGDS.Cad.Vector
        'This function calculates the distance betweeen two points
        'It passes out the length
        'It takes in the coordinates of two points

        fCVSubtract(cvAB, cvP1, cvP2)
        fCVLength(length, cvAB)
    End Sub

    ''' <summary>
    ''' cvTo may be the same variable as cvFrom, because each component is read before it is
    ''' written.
    ''' </summary>
    Public Sub fCVMultiplication(ByRef cvTo As Dravarel.MGDS.Cad.Vector, ByRef cvFrom As Dravarel.MGDS.Cad.Vector, ByRef factor As Double)
        'This function multiplies every coordinate of Vector1 by factor
        'It passes back to Vector2 the result

        cvTo.x = factor * cvFrom.x ' input x coordinates of Vector1
        cvTo.y = factor * cvFrom.y ' input y coordinates of Vector1
        cvTo.z = factor * cvFrom.z ' input z coordinates of Vector1
    End Sub

    ''' <summary>
    ''' Cross product OA x OB, which is zero for parallel vectors. For example, (1,0,0) x (0,1,0) =
    ''' (0,0,1). cvN must be a different variable from both inputs, because cvN.x is written before
    ''' cvOA.x and cvOB.x are read again.
    ''' </summary>
    Public Sub fCVNormalVector(ByRef cvN As Dravarel.MGDS.Cad.Vector, ByRef cvOA As Dravarel.MGDS.Cad.Vector, ByRef cvOB As Dravarel.MGDS.Cad.Vector)
        'This function calculates a vector normal to two vectors. 
        'It passes out one vector
        'It takes in two vectors

        cvN.x = (cvOA.y * cvOB.z) - (cvOA.z * cvOB.y)
        cvN.y = (cvOA.z * cvOB.x) - (cvOA.x * cvOB.z)
        cvN.z = (cvOA.x * cvOB.y) - (cvOA.y * cvOB.x)
    End Sub

    ''' <summary>
    ''' Returns -1 when the x,y slopes match and 0 otherwise, and z is ignored. Two vectors with |x|
    ''' &lt;= 1e-6 both count as parallel. For example, (1,2) and (2,4) both have slope 2 and give
    ''' -1.
    ''' </summary>
    Public Function fCVParallel(ByRef cvA As Dravarel.MGDS.Cad.Vector, ByRef cvB As Dravarel.MGDS.Cad.Vector) As Integer
        'This function checks to see if two vectors are parallel
        'It passes out a status
        'It takes in two vectors

        Dim Vsml As Double = 0.000001
        Dim status As Integer

        status = -1

        If System.Math.Abs(cvA.x) <= Vsml And System.Math.Abs(cvB.x) <= Vsml Then
            ' Both are vertical, status stays -1
        ElseIf cvA.x = 0 Or cvB.x = 0 Then
            ' Is either zero
            status = 0
        ElseIf System.Math.Abs((cvA.y / cvA.x) - (cvB.y / cvB.x)) > Vsml Then
            ' Compare the slopes to 1e-6
            status = 0
        End If

        Return status
    End Function

    Public Sub fCVProjection(ByRef cvTo As Dravarel.MGDS.Cad.Vector, ByRef cvFrom As Dravarel.MGDS.Cad.Vector)
        'This function projects a vector in 3d into the Z=0 plane
        'It passes out a vector 
        'It takes in a vector

        cvTo.x = cvFrom.x ' input x coordinate of line from 
        cvTo.y = cvFrom.y ' input y coordinates of line from 
        cvTo.z = 0
    End Sub

    ''' <summary>
    ''' Counterclockwise rotation about the origin, and cvRotate.z is left unchanged. For example,
    ''' (1,0) rotated by pi/2 gives (0,1). cvRotate must not be cvPoint, because x is overwritten
    ''' before y is computed.
    ''' </summary>
    Public Sub fCVRotateRoundO(ByRef cvRotate As Dravarel.MGDS.Cad.Vector, ByRef cvPoint As Dravarel.MGDS.Cad.Vector, ByRef angle As Double)
        'This function rotates a vector by an angle around the origin
        'It passes out a vector
        'It takes in a vector and angle of rotation 
        'It assumes that Z=0 for the vector

        cvRotate.x = (System.Math.Cos(angle) * cvPoint.x) - (System.Math.Sin(angle) * cvPoint.y)
        cvRotate.y = (System.Math.Sin(angle) * cvPoint.x) + (System.Math.Cos(angle) * cvPoint.y)
    End Sub

    ''' <summary>
    ''' Result is centre + cos*cvX + sin*cvY. With cvX and cvY perpendicular and of equal length,
    ''' this traces a circle of that radius. For example, cvX=(2,0,0), cvY=(0,2,0) and an angle of
    ''' pi/2 give centre+(0,2,0).
    ''' </summary>
    Public Sub fCVRotation(ByRef cvRotate As Dravarel.MGDS.Cad.Vector, ByRef RotationAngle As Double, ByRef cvCentre As Dravarel.MGDS.Cad.Vector, ByRef cvX As Dravarel.MGDS.Cad.Vector, ByRef cvY As Dravarel.MGDS.Cad.Vector)
        'vector rotation function
        Dim localDb As Double
        Dim localVb, localVc As Dravarel.MGDS.Cad.Vector

        fCVMultiplication(localVb, cvX, System.Math.Cos(RotationAngle))
        fCVMultiplication(localVc, cvY, System.Math.Sin(RotationAngle))
        fCVAdd(cvRotate, localVb, localVc)
        fCVLength(localDb, cvRotate)
        fCVAdd(cvRotate, cvRotate, cvCentre)
    End Sub

    ''' <summary>
    ''' The second direction is cvAxis x cvX. For example, axis (0,0,1) and cvX (1,0,0) give
    ''' (0,1,0), so the point circles in the plane normal to the axis.
    ''' </summary>
    Public Sub fCVRotationN(ByRef cvRotate As Dravarel.MGDS.Cad.Vector, ByRef RotationAngle As Double, ByRef cvCentre As Dravarel.MGDS.Cad.Vector, ByRef cvX As Dravarel.MGDS.Cad.Vector, ByRef cvAxis As Dravarel.MGDS.Cad.Vector)
        'Vector rotation function, Axis to rotate about must be normalized to length one.
        Dim localDb As Double
        Dim localVb, localVc, localVn As Dravarel.MGDS.Cad.Vector

        fCVNormalVector(localVn, cvAxis, cvX)
        fCVMultiplication(localVb, cvX, System.Math.Cos(RotationAngle))
        fCVMultiplication(localVc, localVn, System.Math.Sin(RotationAngle))
        fCVAdd(cvRotate, localVb, localVc)
        fCVLength(localDb, cvRotate)
        fCVAdd(cvRotate, cvRotate, cvCentre)
    End Sub

    ''' <summary>
    ''' The numerator is the z part of cvA x cvB, and the result lies between -pi/2 and pi/2. For
    ''' example, (1,0) and (0,1) give a sine of 1, a cosine of 0, and Atan(+Infinity) = pi/2, while
    ''' (1,0) with itself gives 0.
    ''' </summary>
    Public Sub fCVAngleTwoVector(ByRef angle As Double, ByRef cvA As Dravarel.MGDS.Cad.Vector, ByRef cvB As Dravarel.MGDS.Cad.Vector)
        'This function calculates the angle between two vectors. 
        'It passes out angle
        'It takes in two vectors

        Dim localDsin, localDcos, localDb, localDc As Double
        Dim dtan As Double

        fCVLength(localDb, cvA) ' length of vector A
        fCVLength(localDc, cvB) ' length of vector B
        localDsin = ((cvA.x * cvB.y) - (cvA.y * cvB.x)) / (localDb * localDc) ' Sine of the angle between Oxya and Oxyb
        localDcos = System.Math.Sqrt(1 - (localDsin ^ 2)) ' Cosine of the angle between Oxya and Oxyb, taken as non-negative
        dtan = localDsin / localDcos ' Tangent of the angle between Oxya and Oxyb 
        angle = System.Math.Atan(dtan) ' Arctangent of the ratio
    End Sub

    ''' <summary>
    ''' The order matters, because the result is B minus A.
    ''' </summary>
    Public Sub fCVSubtract(ByRef cvAB As Dravarel.MGDS.Cad.Vector, ByRef cvOA As Dravarel.MGDS.Cad.Vector, ByRef cvOB As Dravarel.MGDS.Cad.Vector)
        'This function calculates the difference between two vectors. The resulting vector goes from vector A to vector B.
        'It passes out the resulting vector
        'It takes in two vectors as coordinates in three dimensions

        cvAB.x = cvOB.x - cvOA.x
        cvAB.y = cvOB.y - cvOA.y
        cvAB.z = cvOB.z - cvOA.z
    End Sub

    Public Sub fCVLength(ByRef length As Double, ByRef cvLine As Dravarel.MGDS.Cad.Vector)
        'This function calculates the linear length of a vector
        'It passes out the length
        'It takes in coordinates of a vector

        length = System.Math.Sqrt(System.Math.Pow(cvLine.x, 2) + System.Math.Pow(cvLine.y, 2) + System.Math.Pow(cvLine.z, 2))
    End Sub

    Public Sub fCVCopy(ByRef cvTo As Dravarel.MGDS.Cad.Vector, ByRef cvFrom As Dravarel.MGDS.Cad.Vector)
        'This function transfers the coordinates of a vector to another vector
        'It passes out the new vector 
        'It takes in the source vector

        cvTo.x = cvFrom.x ' input x coordinate of line from 
        cvTo.y = cvFrom.y ' input y coordinates of line from 
        cvTo.z = cvFrom.z ' input z coordinates of line from
    End Sub

    ''' <summary>
    ''' cvAC may be the same variable as an input, as fCVRotation does, because each component is
    ''' read before it is written.
    ''' </summary>
    Public Sub fCVAdd(ByRef cvAC As Dravarel.MGDS.Cad.Vector, ByRef cvAB As Dravarel.MGDS.Cad.Vector, ByRef cvBC As Dravarel.MGDS.Cad.Vector)
        'This function adds two lines together by adding the elements of 2 vectors
        'It passes out the resulting vector
        'It takes in two vectors 

        cvAC.x = cvAB.x + cvBC.x ' Addition of line 1 to line 2 in x coordinate
        cvAC.y = cvAB.y + cvBC.y ' Addition of line 1 to line 2 in Y coordinate
        cvAC.z = cvAB.z + cvBC.z ' Addition of line 1 to line 2 in z coordinate
    End Sub

    ''' <summary>
    ''' Each axis is checked separately against 1e-8, so this is a box test and not a distance.
    ''' </summary>
    Public Function fCVSame(ByRef cvP1 As Dravarel.MGDS.Cad.Vector, ByRef cvP2 As Dravarel.MGDS.Cad.Vector) As Boolean
        'This function compares the coordinates of two vectors to determine if they are the same
        'It passes out a status
        'It takes in the coordinates of two vectors

        Dim seps As Double
        Dim same As Boolean

        seps = 0.00000001
        same = False
        If System.Math.Abs(cvP1.x - cvP2.x) <= seps Then
            If System.Math.Abs(cvP1.y - cvP2.y) <= seps Then
                If System.Math.Abs(cvP1.z - cvP2.z) <= seps Then same = True
            End If
        End If

        Return same
    End Function

    Public Sub fCVMidPoint(ByRef cvM As Dravarel.MGDS.Cad.Vector, ByRef cvA As Dravarel.MGDS.Cad.Vector, ByRef cvB As Dravarel.MGDS.Cad.Vector)
        'This function calculates the mid point relative to two vectors 
        'It passes out the vector to the mid point
        'It takes in two vectors to as coordinates in three dimensions

        'calculate midpoint
        cvM.x = (cvA.x + cvB.x) / 2
        cvM.y = (cvA.y + cvB.y) / 2
        cvM.z = (cvA.z + cvB.z) / 2
    End Sub

End Module

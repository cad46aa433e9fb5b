' Computes area, centroid and second moments of a circular segment between an arc and its chord,
' from two endpoints, a bulge whose arctangent times four is the included angle, and an axis
' vector. fArcCentre and fArcCalcVecFromCentreToMidPoint derive the centre and a radius vector
' from chord and bulge. fArcMoment reads Area and Gravity, so fArcArea and fArcGravity must run
' first.
Imports System.Math
Imports Dravarel.MGDS

Module mduArc

    Function fArcArea(ByRef gArcInfo As mduGlobal.GeoInfo, ByRef cvCentre As Cad.Vector, ByRef cvP1 As Cad.Vector, ByRef cvP2 As Cad.Vector, ByRef bulge As Double, ByRef cvAxis As Cad.Vector) As Integer
        Dim rv As Integer
        Dim theta1 As Double, theta2 As Double
        Dim area As Double, radius As Double, G As Double

        ' theta2 is half the included angle, so r²(theta2 − sin(2·theta2)/2) equals r²(θ − sin
        ' θ)/2. Bulge 1 gives θ = π and area πr²/2, a half disc.
        theta1 = Atan(bulge) * 4
        theta2 = theta1 / 2

        fCVLenBetweenTwoPoint(radius, cvCentre, cvP1)

        area = Abs((radius ^ 2) * (theta2 - (Sin(2 * theta2) / 2)))

        ' Abs keeps the plain area non-negative, so the stored Area takes its sign only from G.
        G = fCalcCosinBetweenTwoPlane(bulge, cvAxis)

        gArcInfo.Area = G * area
        Return rv
    End Function

    Function fArcGravity(ByRef gArcInfo As mduGlobal.GeoInfo, ByRef cvCentre As Cad.Vector, ByRef cvP1 As Cad.Vector, ByRef cvP2 As Cad.Vector, ByRef bulge As Double, ByRef cvAxis As Cad.Vector) As Integer
        Dim theta As Double, area As Double
        Dim cvTmp As Cad.Vector
        Dim cvCM As Cad.Vector
        Dim dTmp As Double
        Dim rv As Integer
        Dim part1 As Double

        ' The centroid lies (2/3)·r·sin³θ/(θ − sin2θ/2) from the centre along cvCM, whose length
        ' supplies r. For a semicircle θ = π/2, giving dTmp = 4/(3π). A zero bulge makes dTmp 0/0.
        theta = Atan(bulge) * 4 / 2
        theta = Math.Abs(theta)

        Call fArcCalcVecFromCentreToMidPoint(cvCM, cvP1, cvP2, bulge, cvAxis)

        part1 = (theta - (Sin(2 * theta) / 2))

        dTmp = (2 / 3) * ((Sin(theta)) ^ 3 / part1)

        fCVMultiplication(cvTmp, cvCM, dTmp)
        fCVAdd(gArcInfo.Gravity, cvCentre, cvTmp)

        Return rv
    End Function

    Function fArcDivide(ByRef numDivide As Integer, ByRef cvPos() As Cad.Vector, ByRef cvStart As Cad.Vector, ByRef cvEnd As Cad.Vector, ByRef bulge As Double, ByRef cvAxis As Cad.Vector) As Integer
        Dim cvC As Cad.Vector, cvPE As Cad.Vector, cvPS As Cad.Vector
        Dim rv As Integer
        Dim angle As Double
        Dim m_Theta As Double
        Dim dTmp As Double
        Dim i As Integer
        Dim dLen As Double
        Dim pi As Double

        pi = Math.PI
        Call fArcCentre(cvC, cvStart, cvEnd, bulge, cvAxis)

        fCVSubtract(cvPE, cvC, cvStart)
        fCVSubtract(cvPS, cvC, cvEnd)

        angle = Atan(bulge) * 4

        ' Yields numDivide + 1 points, ends included, each cvPE turned by i/numDivide of the
        ' included angle; with bulge 1 and numDivide 4 the steps are π/4.
        ReDim Preserve cvPos(numDivide)

        For i = 0 To numDivide
            m_Theta = i * angle / numDivide
            fCVRotationN(cvPos(i), m_Theta, cvC, cvPE, cvAxis)
        Next

        For i = 0 To numDivide
            fCVLenBetweenTwoPoint(dLen, cvC, cvPos(i))
        Next

        Return rv
    End Function

    Sub fArcCalcVecFromCentreToMidPoint(ByRef cvCM As Cad.Vector, ByRef cvP1 As Cad.Vector, ByRef cvP2 As Cad.Vector, ByRef bulge As Double, ByRef axis As Cad.Vector)
        Dim cvTmp As Cad.Vector, cvTmp1 As Cad.Vector

        fCVSubtract(cvTmp, cvP1, cvP2)
        fCVNormalVector(cvTmp1, cvTmp, axis)
        ' (bulge + 1/bulge)/4 times the chord is the radius; bulge 1 gives half the chord.
        fCVMultiplication(cvCM, cvTmp1, ((bulge + (1 / bulge)) / 4))
    End Sub

    Sub fArcCentre(ByRef cvCentre As Cad.Vector, ByRef cvP1 As Cad.Vector, ByRef cvP2 As Cad.Vector, ByRef bulge As Double, ByRef axis As Cad.Vector)
        Dim cvTmp1 As Cad.Vector, cvTmp2 As Cad.Vector, cvTmp3 As Cad.Vector

        fCVSubtract(cvTmp1, cvP1, cvP2)
        fCVNormalVector(cvTmp2, cvTmp1, axis)

        fCVCopy(cvTmp3, cvTmp2)

        ' Offsets the chord midpoint along the normal by (bulge − 1/bulge)/4, so bulge 1 puts the
        ' centre on the chord.
        fCVMultiplication(cvTmp3, cvTmp3, (bulge - (1 / bulge)) / 2)
        fCVAdd(cvTmp3, cvTmp3, cvP1)

        fCVAdd(cvTmp3, cvTmp3, cvP2)
        fCVMultiplication(cvTmp3, cvTmp3, 0.5)

        fCVCopy(cvCentre, cvTmp3)

    End Sub

    Function fArcMoment(ByRef gArcInfo As mduGlobal.GeoInfo, ByRef cvCentre As Cad.Vector, ByRef cvP1 As Cad.Vector, ByRef cvP2 As Cad.Vector, ByRef bulge As Double, ByRef cvAxis As Cad.Vector) As Integer
        Dim p1Ang As Double, p2Ang As Double, theta As Double
        Dim cvCen2GraTmp As Cad.Vector, cvTmp1 As Cad.Vector, cvTmp2 As Cad.Vector
        Dim rv As Integer, mForSStar As Cad.Vector, mForCStar As Cad.Vector
        Dim mCStar As Cad.Vector, mSStar As Cad.Vector, cvCen2P2 As Cad.Vector, cvCen2P1 As Cad.Vector
        Dim radius As Double

        fCVSubtract(cvCen2P1, cvCentre, cvP1)
        fCVSubtract(cvCen2P2, cvCentre, cvP2)

        fCVLength(radius, cvCen2P1)
        fCVAngle(p1Ang, cvCen2P1)
        fCVAngle(p2Ang, cvCen2P2)

        theta = Atan(bulge) * 4
        If cvAxis.z < 0 Then theta = -theta

        Parabola.rv = fCalcMomArcX(mSStar.x, p1Ang, p1Ang, theta, radius)
        Parabola.rv = fCalcMomArcY(mSStar.y, p1Ang, p1Ang, theta, radius)
        mSStar.z = mSStar.x + mSStar.y

        ' Start-angle minus end-angle values give the moment over the sweep; z is x + y.
        Parabola.rv = fCalcMomArcX(mCStar.x, p1Ang + theta, p1Ang, theta, radius)
        Parabola.rv = fCalcMomArcY(mCStar.y, p1Ang + theta, p1Ang, theta, radius)
        mCStar.z = mCStar.x + mCStar.y
        fCVSubtract(cvTmp1, mSStar, mCStar)

        ' Parallel-axis shift subtracts area times the squared centroid offset, y offset for x and
        ' x for y.
        fCVSubtract(cvTmp2, cvCentre, gArcInfo.Gravity)
        gArcInfo.Moment.x = cvTmp1.x + (-gArcInfo.Area) * (cvTmp2.y ^ 2)
        gArcInfo.Moment.y = cvTmp1.y + (-gArcInfo.Area) * (cvTmp2.x ^ 2)
        gArcInfo.Moment.z = gArcInfo.Moment.x + gArcInfo.Moment.y

        Return rv
    End Function
End Module

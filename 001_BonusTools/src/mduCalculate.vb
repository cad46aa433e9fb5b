' Decides whether the selected primitives are closed lines and whether any of them crosses itself,
' and supplies the plane geometry these tests use, along with arc moment formulas. The selection
' checks make each selected primitive current through its layer, object and primitive links, then
' call a per-primitive test that reads points and bulges from it. The self-intersection test tries
' every pair of segments and sends each pair to a line–line, arc–line or arc–arc routine. The arc
' routines find the crossings with the full circle and keep one only if it lies on the arc's side
' of the chord, judged by the signs of triangle areas.
Imports Dravarel.MGDS.Cad

Module mduCalculate

    ''' <summary>
    ''' The axis counts as parallel to Z when both its x and y components are within 1e-10 of zero;
    ''' z is never checked, so a zero vector also passes.
    ''' </summary>
    Public Function fIsVectorParallelToAxisZ(ByRef Vec As Vector) As Boolean
        Dim ErrValue As Double = 0.0000000001

        fIsVectorParallelToAxisZ = False
        If Math.Abs(Vec.x) > ErrValue Then Exit Function
        If Math.Abs(Vec.y) > ErrValue Then Exit Function

        fIsVectorParallelToAxisZ = True
    End Function

    ''' <summary>
    ''' For a unit axis, sqrt(1 - (x² + y²)) equals |z|, so axis (0.6, 0, 0.8) gives 0.8. The result
    ''' turns negative when bulge and axis.z have opposite signs, so bulge -0.5 gives -0.8. If x² +
    ''' y² exceeds 1, the square root gives NaN.
    ''' </summary>
    Public Function fCalcCosinBetweenTwoPlane(ByRef bulge As Double, ByRef axis As Vector) As Double
        Dim A As Double
        Dim cosin As Double

        A = Math.Sqrt((axis.x ^ 2) + (axis.y ^ 2))
        cosin = Math.Sqrt(1 - (A ^ 2))
        If bulge * axis.z < 0 Then
            cosin = -1 * cosin
        End If
        fCalcCosinBetweenTwoPlane = cosin
    End Function

    ''' <summary>
    ''' The result comes back through the ByRef Moment argument, not the function value. The angle
    ''' terms are scaled by Radius^4 because a second moment grows with the fourth power of length,
    ''' so doubling the radius multiplies the result by 16.
    ''' </summary>
    Public Function fCalcMomArcX(ByRef Moment As Double, ByRef angle As Double, ByRef AngleXOA As Double, ByRef AngleAOB As Double, ByRef Radius As Double) As Double
        Dim temp As Double

        temp = AngleXOA + AngleAOB
        ' The general form multiplies by this tangent. On a horizontal chord its cosine is within
        ' 1e-8 of zero, the tangent unbounded, and the reduced form is used instead.
        If Math.Abs(Math.Cos((AngleXOA) + (AngleAOB / 2))) <= 0.00000001 Then
            Moment = (angle / 8) - (Math.Sin(4 * angle) / 32) - (Math.Cos(temp) * (Math.Sin(angle) ^ 3) / 3)
        Else
            Moment = ((angle / 8) - (Math.Sin(4 * angle) / 32)) _
                + ((Math.Tan((AngleXOA) + (AngleAOB / 2)) * (Math.Sin(angle) ^ 4)) / 4) _
                - (((Math.Cos(temp)) + (Math.Tan((AngleXOA) + (AngleAOB / 2)) * (Math.Sin(temp)))) * (Math.Sin(angle) ^ 3) / 3)
        End If
        Moment = Moment * (Radius ^ 4)

    End Function

    ''' <summary>
    ''' Counterpart of fCalcMomArcX, also returned through Moment and scaled by Radius^4. Here the
    ''' general form divides by the tangent of XOA + AOB/2, so the reduced form is used when that
    ''' tangent is within 1e-8 of zero.
    ''' </summary>
    Public Function fCalcMomArcY(ByRef Moment As Double, ByRef angle As Double, ByRef AngleXOA As Double, ByRef AngleAOB As Double, ByRef Radius As Double) As Double
        Dim ErrValue As Double = 0.00000001

        If Math.Abs(Math.Tan((AngleXOA) + (AngleAOB / 2))) <= ErrValue Then
            Moment = (angle / 8) - (Math.Sin(4 * angle) / 32) _
                + (Math.Sin((AngleXOA)) * (Math.Cos(angle) ^ 3) / 3)
        Else
            Moment = (angle / 8) - (Math.Sin(4 * angle) / 32) _
                - (1 / Math.Tan((AngleXOA) + (AngleAOB / 2))) * (Math.Cos(angle) ^ 4 / 4) _
                + (Math.Sin((AngleXOA)) + (Math.Cos((AngleXOA)) / Math.Tan(AngleXOA + (AngleAOB / 2)))) * (Math.Cos(angle) ^ 3) / 3
        End If
        Moment = Moment * (Radius ^ 4)
    End Function

    ''' <summary>
    ''' Returns True only if every selected primitive passes fIsCurPrimClosedLine. It stops at the
    ''' first failure, whose message that function has already shown. With nothing selected it shows
    ''' the no-selection message and returns False.
    ''' </summary>
    Public Function fIsSelectionClosedLine() As Boolean
        Dim i As Integer
        Dim NumSel As Integer
        Dim Tri() As PriTriple

        fIsSelectionClosedLine = False
        NumSel = GetNumSelPrim()
        If NumSel <= 0 Then
            fShowMsgbox(errMessage_NoSelection, 4144)
            Exit Function
        End If

        'Read Selection and Put Into Array
        ReDim Preserve Tri(NumSel)
        GetPriSelections(NumSel, Tri)
        'Calculating For Each Selected Item
        For i = 0 To NumSel - 1
            CurLayLink(Tri(i).llink)
            CurObjLink(Tri(i).vlink)
            CurPriLink(Tri(i).plink)
            If Not (fIsCurPrimClosedLine()) Then
                Erase Tri
                Exit Function
            End If
        Next i

        fIsSelectionClosedLine = True
        Erase Tri
    End Function

    ''' <summary>
    ''' Works on the primitive the caller made current. Its type must equal LINE under a binary
    ''' comparison, and its first point (index 1) must match its last point (index NumPoint) by
    ''' fCVSame. Either failure shows its own message and returns False.
    ''' </summary>
    Public Function fIsCurPrimClosedLine() As Boolean
        Dim strPriType As String
        Dim FP, LP As Vector
        Dim NumPoint As Integer

        fIsCurPrimClosedLine = False
        strPriType = ""
        GetCurPriType(strPriType)
        If StrComp(strPriType, "LINE") <> 0 Then
            fShowMsgbox(errMessage_NotLine, 4144)
            Exit Function
        End If

        NumPoint = GetCurPriNP()
        GetCurPriPt(1, FP)
        GetCurPriPt(NumPoint, LP)
        If Not fCVSame(FP, LP) Then
            fShowMsgbox(errMessage_NotClosed, 4144)
            Exit Function
        End If

        fIsCurPrimClosedLine = True
    End Function

    ''' <summary>
    ''' The result starts as True, so both an empty selection and the first self-crossing primitive
    ''' return True. False comes only after every primitive passes.
    ''' </summary>
    Public Function fIsSelectionSelfIntersect() As Boolean
        Dim i As Integer
        Dim NumSel As Integer
        Dim Tri(0) As PriTriple

        fIsSelectionSelfIntersect = True
        NumSel = GetNumSelPrim()
        If NumSel <= 0 Then
            fShowMsgbox(errMessage_NoSelection, 4144)
            Exit Function
        End If

        'Read Selection and Put Into Array
        ReDim Preserve Tri(NumSel)
        GetPriSelections(NumSel, Tri)
        'Calculating For Each Selected Item
        For i = 0 To NumSel - 1
            CurLayLink(Tri(i).llink)
            CurObjLink(Tri(i).vlink)
            CurPriLink(Tri(i).plink)
            If fIsCurPrimSelfIntersect() Then
                Erase Tri
                Exit Function
            End If
        Next i

        fIsSelectionSelfIntersect = False
        Erase Tri
    End Function

    ''' <summary>
    ''' Segment t runs from Pt(t-1) to Pt(t) in the zero-based point array, and its bulge comes from
    ''' GetCurPriBulge(t); a zero bulge means a straight segment. Each pair of distinct segments is
    ''' tried once: 4 points give segments 1, 2 and 3, and the pairs (1,2), (1,3) and (2,3). The
    ''' tests below ignore a shared vertex, so adjacent segments do not count as crossing.
    ''' </summary>
    Public Function fIsCurPrimSelfIntersect() As Boolean
        Dim t1, t2, NumPoint As Integer
        Dim bulge1, bulge2 As Double
        Dim b1Axis, b2Axis As Vector
        Dim ibresult As Boolean
        Dim Pt(0) As Vector

        fIsCurPrimSelfIntersect = True
        NumPoint = GetCurPriNP()
        ReDim Preserve Pt(NumPoint)
        GetCurPriPts(NumPoint, Pt)
        For t1 = 1 To NumPoint - 2
            GetCurPriBulge(t1, b1Axis, bulge1)
            For t2 = t1 + 1 To NumPoint - 1
                GetCurPriBulge(t2, b2Axis, bulge2)
                ' In the mixed cases the straight segment goes first and the arc, with its own
                ' bulge and axis, second.
                If bulge1 = 0 And bulge2 = 0 Then
                    'Both Line
                    ibresult = fIsTwoLineIntersect(Pt(t1 - 1), Pt(t1), _
                                                   Pt(t2 - 1), Pt(t2))
                ElseIf bulge1 <> 0 And bulge2 = 0 Then
                    'Arc1 Line2
                    ibresult = fIsArcLineIntersect(Pt(t2 - 1), Pt(t2), _
                                                   Pt(t1 - 1), Pt(t1), _
                                                   bulge1, b1Axis)

                ElseIf bulge1 = 0 And bulge2 <> 0 Then
                    'Line1 Arc2
                    ibresult = fIsArcLineIntersect(Pt(t1 - 1), Pt(t1), _
                                                   Pt(t2 - 1), Pt(t2), _
                                                   bulge2, b2Axis)
                Else
                    'Arc1 Arc2
                    ibresult = fIsTwoArcIntersect(Pt(t1 - 1), Pt(t1), bulge1, b1Axis, _
                                                  Pt(t2 - 1), Pt(t2), bulge2, b2Axis)
                End If
                If ibresult Then
                    Erase Pt
                    Exit Function
                End If
            Next t2
        Next t1

        Erase Pt
        fIsCurPrimSelfIntersect = False
    End Function

    ''' <summary>
    ''' The radius is the distance from the centre to the first end point, and IP1 and IP2 are the
    ''' midpoints of the arcs. Circles that are apart or touching (centre distance &gt;= rP + rQ),
    ''' or nested or sharing a centre (distance &lt;= |rP - rQ|), cannot cross, so these return
    ''' False before solving.
    ''' </summary>
    Public Function fIsTwoArcIntersect(ByRef P1 As Vector, ByRef P2 As Vector, ByRef bulgeP As Double, ByRef axisP As Vector, _
                                       ByRef Q1 As Vector, ByRef Q2 As Vector, ByRef bulgeQ As Double, ByRef axisQ As Vector) As Boolean
        Dim OP, OQ, MP, MQ, IP1, IP2 As Vector
        Dim rP, rQ, lenOPOQ As Double
        Dim SolveValue(2) As Vector
        Dim i1 As Integer

        fIsTwoArcIntersect = False
        Call fArcCentre(OP, P1, P2, bulgeP, axisP)
        Call fCVLenBetweenTwoPoint(rP, OP, P1)
        Call fArcCalcVecFromCentreToMidPoint(MP, P1, P2, bulgeP, axisP)
        Call fCVAdd(IP1, OP, MP)
        Call fArcCentre(OQ, Q1, Q2, bulgeQ, axisQ)
        Call fCVLenBetweenTwoPoint(rQ, OQ, Q1)
        Call fArcCalcVecFromCentreToMidPoint(MQ, Q1, Q2, bulgeQ, axisQ)
        Call fCVAdd(IP2, OQ, MQ)

        Call fCVLenBetweenTwoPoint(lenOPOQ, OP, OQ)
        If lenOPOQ >= (rP + rQ) Then
            'Distinct circle
            Exit Function
        ElseIf lenOPOQ <= Math.Abs(rP - rQ) Then
            'Concentri circle
            Exit Function
        End If
        'We Got Possible Intersection Point
        Call fSolveIntersectionFromTwoCircle(SolveValue(0), SolveValue(1), OP, rP, OQ, rQ)

        For i1 = 0 To 1
            ' An end point of either arc, such as the vertex two consecutive arcs share, is no
            ' crossing, as in the line tests.
            If PosEqPos(SolveValue(i1), P1) Or PosEqPos(SolveValue(i1), P2) Or PosEqPos(SolveValue(i1), Q1) Or PosEqPos(SolveValue(i1), Q2) Then Continue For
            ' fIsTwoLineIntersectForArc returns False only when the candidate lies strictly on the
            ' same side of the chord as the arc's midpoint, which is the part of the circle the
            ' arc covers. The candidate must pass this for both arcs.
            If Not (fIsTwoLineIntersectForArc(P1, P2, IP1, SolveValue(i1))) Then
                If Not (fIsTwoLineIntersectForArc(Q1, Q2, IP2, SolveValue(i1))) Then
                    fIsTwoArcIntersect = True
                    Array.Clear(SolveValue, 0, SolveValue.Length)
                    Exit Function
                End If
            End If
        Next i1
        Array.Clear(SolveValue, 0, SolveValue.Length)

    End Function

    ''' <summary>
    ''' A positive product of the signed areas P1-P2-MP and P1-P2-IP means both points lie strictly
    ''' on one side of line P1P2, which gives False. Opposite sides, or a point on the line, give
    ''' True.
    ''' </summary>
    Public Function fIsTwoLineIntersectForArc(ByRef cvP1 As Vector, ByRef cvP2 As Vector, _
                          ByRef cvMP As Vector, ByRef cvIP As Vector) As Boolean
        Dim AreaMP, AreaIP As Double

        fIsTwoLineIntersectForArc = False

        Call fTriangleCalcArea(AreaMP, cvP1, cvP2, cvMP)
        Call fTriangleCalcArea(AreaIP, cvP1, cvP2, cvIP)

        If AreaMP * AreaIP > 0 Then Exit Function
        fIsTwoLineIntersectForArc = True
    End Function

    ''' <summary>
    ''' Subtracting the two circle equations leaves the line through both crossings, written as y =
    ''' constant, x = constant or y = m·x + n, and then substituted into circle P. Example: P (0,0)
    ''' r 5 and Q (6,0) r 5 take the second branch, where x = 36/12 = 3 and y² - 16 = 0, giving
    ''' (3,4) and (3,-4). Only x and y are written. A quadratic with no real root leaves its
    ''' coordinates as they were.
    ''' </summary>
    Public Sub fSolveIntersectionFromTwoCircle(ByRef Ans1 As Vector, ByRef Ans2 As Vector, _
                                         ByRef CentreP As Vector, ByRef RadiusP As Double, _
                                         ByRef CentreQ As Vector, ByRef RadiusQ As Double)
        Dim Const2, Const1, Const0 As Double
        Dim m, n As Double
        Dim ErrValue As Double = 0.0000000001

        If Math.Abs(CentreP.x - CentreQ.x) < ErrValue Then
            Ans1.y = ((RadiusP ^ 2) - (RadiusQ ^ 2) _
                        - ((CentreP.y ^ 2) - (CentreQ.y ^ 2))) _
                    / (2 * (CentreQ.y - CentreP.y))
            Ans2.y = Ans1.y
            Const2 = 1
            Const1 = -2 * CentreP.x
            Const0 = (CentreP.x ^ 2) + ((Ans1.y - CentreP.y) ^ 2) - (RadiusP ^ 2)
            Call fSolveQuadratic(Const2, Const1, Const0, Ans1.x, Ans2.x)

        ElseIf Math.Abs(CentreP.y - CentreQ.y) < ErrValue Then
            Ans1.x = ((RadiusP ^ 2) - (RadiusQ ^ 2) _
                        - ((CentreP.x ^ 2) - (CentreQ.x ^ 2))) _
                     / (2 * (CentreQ.x - CentreP.x))
            Ans2.x = Ans1.x
            Const2 = 1
            Const1 = -2 * CentreP.y
            Const0 = (CentreP.y ^ 2) + ((Ans1.x - CentreP.x) ^ 2) - (RadiusP ^ 2)
            Call fSolveQuadratic(Const2, Const1, Const0, Ans1.y, Ans2.y)
        Else
            m = -1 * ((CentreQ.x - CentreP.x) / (CentreQ.y - CentreP.y))
            n = ((RadiusP ^ 2) - (RadiusQ ^ 2) - ((CentreP.x ^ 2) + (CentreP.y ^ 2)) _
            + ((CentreQ.x ^ 2) + (CentreQ.y ^ 2))) _
            / (2 * (CentreQ.y - CentreP.y))
            Const2 = (1) + (m ^ 2)
            Const1 = (-2 * CentreP.x) + (2 * m * (n - CentreP.y))
            Const0 = (CentreP.x ^ 2) + ((n - CentreP.y) ^ 2) - (RadiusP ^ 2)
            Call fSolveQuadratic(Const2, Const1, Const0, Ans1.x, Ans2.x)
            Ans1.y = (m * Ans1.x) + n
            Ans2.y = (m * Ans2.x) + n
        End If
    End Sub

    ''' <summary>
    ''' Ans1 gets the plus root and Ans2 the minus root. A negative discriminant returns False and
    ''' leaves both answers unchanged. A zero c2 leads to floating division by zero.
    ''' </summary>
    Public Function fSolveQuadratic(ByRef c2 As Double, ByRef c1 As Double, ByRef c0 As Double, _
                              ByRef Ans1 As Double, ByRef Ans2 As Double) As Boolean
        Dim temp As Double

        fSolveQuadratic = False
        temp = (c1 ^ 2) - (4 * c2 * c0)
        If temp < 0 Then Exit Function
        Ans1 = (-c1 + Math.Sqrt(temp)) / (2 * c2)
        Ans2 = (-c1 - Math.Sqrt(temp)) / (2 * c2)
        fSolveQuadratic = True
    End Function

    ''' <summary>
    ''' The line is written as L1 + t(L2 - L1) and put into the arc's circle, giving C·t² + 2B·t + A
    ''' = 0, so B² - A·C is a quarter of the discriminant. A value of zero or below covers a miss, a
    ''' tangent, or a zero-length line where B and C are both zero, and returns False.
    ''' </summary>
    Public Function fIsArcLineIntersect(ByRef cvL1 As Vector, ByRef cvL2 As Vector, _
                                        ByRef cvArc1 As Vector, ByRef cvArc2 As Vector, _
                                        ByRef bulge As Double, ByRef cvAxis As Vector) As Boolean
        Dim ErrValue As Double = 0.000001
        Dim cvCentre, cvMR, cvMP, cvIP As Vector
        Dim R, A, B, C As Double
        Dim DB4AC As Double
        Dim T(2) As Double
        Dim i As Integer

        fIsArcLineIntersect = False

        Call fArcCentre(cvCentre, cvArc1, cvArc2, bulge, cvAxis)
        Call fCVLenBetweenTwoPoint(R, cvCentre, cvArc1)
        Call fArcCalcVecFromCentreToMidPoint(cvMR, cvArc1, cvArc2, bulge, cvAxis)
        Call fCVAdd(cvMP, cvCentre, cvMR)

        'Ready To Solve Point Intersection
        C = (cvL2.x - cvL1.x) ^ 2 + (cvL2.y - cvL1.y) ^ 2
        B = (cvL2.x - cvL1.x) * (cvL1.x - cvCentre.x) + (cvL2.y - cvL1.y) * (cvL1.y - cvCentre.y)
        A = (cvL1.x - cvCentre.x) ^ 2 + (cvL1.y - cvCentre.y) ^ 2 - R ^ 2
        DB4AC = (B ^ 2) - (A * C)
        If DB4AC <= 0 Then Exit Function
        ' Example: line (-10,0) to (10,0), centre (0,0), R 5 gives C = 400, B = -200, A = 75 and
        ' B² - AC = 10000, so t = 0.75 and 0.25, the points (5,0) and (-5,0).
        T(0) = (-B + Math.Sqrt(DB4AC)) / C
        T(1) = (-B - Math.Sqrt(DB4AC)) / C
        For i = 0 To 1
            ' Snapping roots near the ends to exactly 0 or 1 lets the strict test below drop
            ' crossings at an end point, such as a vertex shared with a neighbouring arc.
            If (Math.Abs(T(i)) < ErrValue) Then T(i) = 0
            If (Math.Abs(T(i) - 1) < ErrValue) Then T(i) = 1
        Next i

        For i = 0 To 1
            If (T(i) > 0 And T(i) < 1) Then
                'Intersection Point Is Presented Inside The Arc
                cvIP.x = cvL1.x + T(i) * (cvL2.x - cvL1.x)
                cvIP.y = cvL1.y + T(i) * (cvL2.y - cvL1.y)
                If Not (fIsTwoLineIntersectForArc(cvArc1, cvArc2, cvMP, cvIP)) Then
                    'Intersection Is Base On Arc
                    fIsArcLineIntersect = True
                    Array.Clear(T, 0, T.Length)
                    Exit Function
                End If
            End If
        Next
        Array.Clear(T, 0, T.Length)
    End Function

    ''' <summary>
    ''' Each segment's end points must lie strictly on opposite sides of the other segment's line. A
    ''' zero product, from touching end points or collinear segments, returns False.
    ''' </summary>
    Public Function fIsTwoLineIntersect(ByRef cvP1 As Vector, ByRef cvP2 As Vector, _
                                  ByRef cvQ1 As Vector, ByRef cvQ2 As Vector) As Boolean
        Dim AreaP1, AreaP2, AreaQ1, AreaQ2 As Double
        fIsTwoLineIntersect = False

        Call fTriangleCalcArea(AreaP1, cvP1, cvP2, cvQ1)
        Call fTriangleCalcArea(AreaP2, cvP1, cvP2, cvQ2)
        If AreaP1 * AreaP2 >= 0 Then Exit Function
        Call fTriangleCalcArea(AreaQ1, cvQ1, cvQ2, cvP1)
        Call fTriangleCalcArea(AreaQ2, cvQ1, cvQ2, cvP2)
        If AreaQ1 * AreaQ2 >= 0 Then Exit Function
        fIsTwoLineIntersect = True
    End Function


End Module

' Computes the area, centroid, second moments of area and radii of gyration of the selected
' primitives. Each primitive is split into a triangle fan over its vertices plus one piece for
' each bulged segment. Arc pieces use closed-form routines when the arc axis is along Z and a
' triangle fan otherwise. Each set of pieces is combined in two passes: an area-weighted centroid
' first, then moments shifted to that final centroid, so the moment pass must come second.
Imports Dravarel.MGDS.Cad

Module mduGetGeoInfo

    ''' <summary>
    ''' An axis along Z means the arc lies in the XY plane and gets exact values from its centre.
    ''' Any other axis falls back to the polygon approximation.
    ''' </summary>
    Public Sub fGetGeoInfoFromArc(ByRef gArcInfo As GeoInfo, _
                               ByRef cvStart As Vector, ByRef cvEnd As Vector, _
                               ByRef bulge As Double, ByRef cvAxis As Vector)
        Dim cvCentre As Vector
        Dim isParallel As Boolean

        isParallel = fIsVectorParallelToAxisZ(cvAxis)
        If isParallel Then
            Call fArcCentre(cvCentre, cvStart, cvEnd, bulge, cvAxis)
            Call fArcArea(gArcInfo, cvCentre, cvStart, cvEnd, bulge, cvAxis)
            Call fArcGravity(gArcInfo, cvCentre, cvStart, cvEnd, bulge, cvAxis)
            Call fArcMoment(gArcInfo, cvCentre, cvStart, cvEnd, bulge, cvAxis)
        Else
            'Vector(Axis) Is Not Parallel To Axis(Z)
            Call fGetGeoInfoFromArcApproximation(gArcInfo, cvStart, cvEnd, bulge, cvAxis)
        End If

    End Sub

    ''' <summary>
    ''' Index 0 holds the start point and indices 1 to 32 the points from fArcDivide. The fan uses
    ''' triangles (0, i-1, i) for i = 2 to 32, which gives 31 pieces; index 33 is never read by it.
    ''' </summary>
    Public Function fGetGeoInfoFromArcApproximation(ByRef gArcInfo As GeoInfo, _
                                                                  ByRef cvStart As Vector, ByRef cvEnd As Vector, _
                                                                  ByRef bulge As Double, ByRef cvAxis As Vector) As Integer
        Const TotalNumInterPoint As Integer = 32
        Dim cvArcApprox(TotalNumInterPoint + 1) As Vector
        Dim ArrayCV(0) As Vector
        Dim gSmallArr(TotalNumInterPoint + 1) As GeoInfo
        Dim gTotalInfo As GeoInfo
        Dim boTemp As Boolean
        Dim i As Integer
        Dim iCountArc As Integer

        'Assign Start And End Point Of Arc
        rv = fArcDivide(TotalNumInterPoint, ArrayCV, cvStart, cvEnd, bulge, cvAxis)
        Call fCVCopy(cvArcApprox(0), cvStart)
        Call fCVCopy(cvArcApprox(TotalNumInterPoint + 1), cvStart)

        'Assign Interpoint Of Arc To cvApprox
        For i = 1 To TotalNumInterPoint
            Call fCVCopy(cvArcApprox(i), ArrayCV(i))
        Next i

        'Calculate Each Small Triangle In The Arc
        For i = 2 To TotalNumInterPoint
            iCountArc = iCountArc + 1
            Call fTriangleCalcArea(gSmallArr(i - 2).Area, cvArcApprox(0), cvArcApprox(i - 1), cvArcApprox(i))
            Call fTriangleCalcGravity(gSmallArr(i - 2).Gravity, cvArcApprox(0), cvArcApprox(i - 1), cvArcApprox(i))
            Call fTriangleCalcMoment(gSmallArr(i - 2), cvArcApprox(0), cvArcApprox(i - 1), cvArcApprox(i))

        Next i

        'Totalizing Area And Gravity
        For i = 0 To iCountArc - 1
            ' Passing gTotalInfo as both the total and the first input turns this into a running
            ' sum.
            boTemp = fTotalizeAreaAndGravity(gTotalInfo, gTotalInfo, gSmallArr(i))
            If Not (boTemp) Then
                Array.Clear(cvArcApprox, 0, cvArcApprox.Length)
                Erase ArrayCV
                Array.Clear(gSmallArr, 0, gSmallArr.Length)
                Exit Function
            End If
        Next i

        'Totalizing Moment
        For i = 0 To iCountArc - 1
            Call fTotalizeMoment(gTotalInfo, gSmallArr(i))
        Next i

        'Return Value From gTotalInfo To gArcInfo
        gArcInfo.Area = gTotalInfo.Area
        Call fCVCopy(gArcInfo.Gravity, gTotalInfo.Gravity)
        Call fCVCopy(gArcInfo.Moment, gTotalInfo.Moment)

        Array.Clear(cvArcApprox, 0, cvArcApprox.Length)
        Erase ArrayCV
        Array.Clear(gSmallArr, 0, gSmallArr.Length)

    End Function

    ''' <summary>
    ''' Areas add, and the centroid is the area-weighted mean: area 2 at x 1 with area 6 at x 5
    ''' gives area 8 at x (2 + 30)/8 = 4. A zero total returns True and leaves gTotalInfo unchanged.
    ''' Moment is not touched here.
    ''' </summary>
    Public Function fTotalizeAreaAndGravity(ByRef gTotalInfo As GeoInfo, _
                                            ByRef gSmallInfo1 As GeoInfo, ByRef gsmallinfo2 As GeoInfo) As Boolean
        Dim totalArea As Double
        On Error GoTo Err

        totalArea = gSmallInfo1.Area + gsmallinfo2.Area

        If totalArea = 0 Then
            fTotalizeAreaAndGravity = True
            Exit Function
        End If

        gTotalInfo.Gravity.x = (gSmallInfo1.Gravity.x * gSmallInfo1.Area + gsmallinfo2.Gravity.x * gsmallinfo2.Area) / totalArea
        gTotalInfo.Gravity.y = (gSmallInfo1.Gravity.y * gSmallInfo1.Area + gsmallinfo2.Gravity.y * gsmallinfo2.Area) / totalArea
        gTotalInfo.Gravity.z = (gSmallInfo1.Gravity.z * gSmallInfo1.Area + gsmallinfo2.Gravity.z * gsmallinfo2.Area) / totalArea
        gTotalInfo.Area = totalArea
        fTotalizeAreaAndGravity = True
        Exit Function
Err:
        MsgBox(ErrorToString(Err.Number), MsgBoxStyle.Critical)
        fTotalizeAreaAndGravity = False
    End Function

    ''' <summary>
    ''' Stops with False at the first primitive that fails. An empty selection returns False without
    ''' a message.
    ''' </summary>
    Public Function fGetGeoInfoFromSelection(ByRef gSelInfo As GeoInfo) As Boolean
        Dim gSmallInfo() As GeoInfo
        Dim gTotalInfo As GeoInfo
        Dim boTemp As Boolean
        Dim TotArea As Double = 0
        Dim NumSel As Integer
        Dim i As Integer
        Dim Tri(0) As PriTriple

        fGetGeoInfoFromSelection = False

        NumSel = GetNumSelPrim()
        If NumSel <= 0 Then Exit Function

        'Read Selection and Put Into Array
        ReDim Preserve Tri(NumSel)
        ReDim Preserve gSmallInfo(NumSel)
        GetPriSelections(NumSel, Tri)
        'Calculating For Each Selected Item
        For i = 0 To NumSel - 1
            CurLayLink(Tri(i).llink)
            CurObjLink(Tri(i).vlink)
            CurPriLink(Tri(i).plink)
            boTemp = fGetGeoInfoFromPrimitive(gSmallInfo(i))
            If Not (boTemp) Then
                Erase Tri
                Erase gSmallInfo
                Exit Function
            End If
        Next i

        'Totalizing Area And Gravity
        For i = 0 To NumSel - 1
            boTemp = fTotalizeAreaAndGravity(gTotalInfo, gTotalInfo, gSmallInfo(i))
            If Not (boTemp) Then
                Erase Tri
                Erase gSmallInfo
                Exit Function
            End If
        Next i

        'Totalizing Moment
        For i = 0 To NumSel - 1
            Call fTotalizeMoment(gTotalInfo, gSmallInfo(i))
        Next i

        'Return Result Back 
        gSelInfo.Area = gTotalInfo.Area
        Call fCVCopy(gSelInfo.Gravity, gTotalInfo.Gravity)
        Call fCVCopy(gSelInfo.Moment, gTotalInfo.Moment)

        Erase Tri
        Erase gSmallInfo

        fGetGeoInfoFromSelection = True
    End Function

    ''' <summary>
    ''' The fan uses (cv(0), cv(i-1), cv(i)) for i = 2 to ptCount - 2 and leaves out the last point,
    ''' which on a closed line repeats the first. A closed square stored as 5 points gives triangles
    ''' (0,1,2) and (0,2,3). Each segment with a nonzero bulge then adds an arc piece.
    ''' </summary>
    Public Function fGetGeoInfoFromPrimitive(ByRef gPrimInfo As GeoInfo) As Boolean
        Dim i, ptCount As Integer
        Dim bulge As Double
        Dim temp As Boolean
        Dim cv(0) As Vector
        Dim cvaxis(0) As Vector
        Dim gSmallArr(0) As GeoInfo
        Dim gTotalInfo As GeoInfo
        Dim iCountArc As Integer

        fGetGeoInfoFromPrimitive = False
        ptCount = GetCurPriNP()

        ReDim Preserve cv(ptCount)
        GetCurPriPts(ptCount, cv)

        'Calculating For Each Small Triangle
        For i = 2 To ptCount - 2
            iCountArc = iCountArc + 1
            ' The array is grown one slot ahead of the counter, so slot i - 2, which equals
            ' iCountArc - 1, exists.
            ReDim Preserve gSmallArr(iCountArc)
            Call fTriangleCalcArea(gSmallArr(i - 2).Area, cv(0), cv(i - 1), cv(i))
            Call fTriangleCalcGravity(gSmallArr(i - 2).Gravity, cv(0), cv(i - 1), cv(i))
            Call fTriangleCalcMoment(gSmallArr(i - 2), cv(0), cv(i - 1), cv(i))
        Next i

        'Calculating For Each Arc
        For i = 1 To ptCount - 1
            Call GetCurPriBulge(i, cvaxis(0), bulge)
            If bulge <> 0 Then
                iCountArc = iCountArc + 1
                ReDim Preserve gSmallArr(iCountArc)
                Call fGetGeoInfoFromArc(gSmallArr(iCountArc - 1), cv(i - 1), cv(i), bulge, cvaxis(0))
            End If
        Next i

        'Totalizing Area And Gravity
        For i = 0 To iCountArc - 1
            temp = fTotalizeAreaAndGravity(gTotalInfo, gTotalInfo, gSmallArr(i))
            If Not (temp) Then
                Erase cv
                Erase gSmallArr
                Exit Function
            End If
        Next i

        'Totalizing Moment
        For i = 0 To iCountArc - 1
            Call fTotalizeMoment(gTotalInfo, gSmallArr(i))
        Next i

        'Return Result Back
        gPrimInfo.Area = gTotalInfo.Area
        Call fCVCopy(gPrimInfo.Gravity, gTotalInfo.Gravity)
        Call fCVCopy(gPrimInfo.Moment, gTotalInfo.Moment)

        Erase cv
        Erase gSmallArr

        fGetGeoInfoFromPrimitive = True
    End Function

    ''' <summary>
    ''' Each moment divided by the area, then square-rooted, gives the radius of gyration. Negative
    ''' quotients are clamped to 0 first. A zero area gives non-finite values, since floating
    ''' division does not raise an error.
    ''' </summary>
    Public Function fGetGeoInfoMain(ByRef gSelInfo As GeoInfo) As Boolean
        Dim tempCV As Vector
        fGetGeoInfoMain = True
        On Error GoTo Err

        If Not (fGetGeoInfoFromSelection(gSelInfo)) Then
            fGetGeoInfoMain = False
            Exit Function
        End If


        Call fCVCopy(tempCV, gSelInfo.Moment)
        tempCV.x = tempCV.x / gSelInfo.Area
        tempCV.y = tempCV.y / gSelInfo.Area
        tempCV.z = tempCV.z / gSelInfo.Area
        If tempCV.x < 0 Then tempCV.x = 0
        If tempCV.y < 0 Then tempCV.y = 0
        If tempCV.z < 0 Then tempCV.z = 0
        gSelInfo.Radius.x = Math.Sqrt(tempCV.x)
        gSelInfo.Radius.y = Math.Sqrt(tempCV.y)
        gSelInfo.Radius.z = Math.Sqrt(tempCV.z)

        Exit Function

Err:
        MsgBox(ErrorToString(Err.Number), MsgBoxStyle.Critical)
        fGetGeoInfoMain = False
    End Function

    ''' <summary>
    ''' Parallel-axis shift: the x moment adds the piece's area times its squared y offset from the
    ''' total centroid, and the y moment uses the x offset. Area 2 at offset (3,1) with its own
    ''' moments (4,5) adds 4 + 2 = 6 to x and 5 + 18 = 23 to y. The z moment is set to x + y after
    ''' each call.
    ''' </summary>
    Public Sub fTotalizeMoment(ByRef gTotalInfo As GeoInfo, ByRef gSmallInfo As GeoInfo)
        Dim cvS As Vector

        Call fCVSubtract(cvS, gTotalInfo.Gravity, gSmallInfo.Gravity)
        gTotalInfo.Moment.x = gTotalInfo.Moment.x + gSmallInfo.Moment.x + (gSmallInfo.Area * (cvS.y ^ 2))
        gTotalInfo.Moment.y = gTotalInfo.Moment.y + gSmallInfo.Moment.y + (gSmallInfo.Area * (cvS.x ^ 2))
        gTotalInfo.Moment.z = gTotalInfo.Moment.x + gTotalInfo.Moment.y
    End Sub

End Module

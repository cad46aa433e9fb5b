' Turns the results held in a GeoInfo into display text with a unit suffix, and wraps MsgBox.
' Output passes units to Cad.GetSetUnits first, then maps the name units holds to a suffix shared
' by the three vector strings.
Imports Dravarel.MGDS

Module mduApp

    Sub Output(ByRef gInfo As mduGlobal.GeoInfo, ByRef strArea As String, ByRef units As String, ByRef strGravity As String, ByRef strMoment As String, ByRef strRadius As String)
        Dim rv As Integer = Cad.GetSetUnits(units)
        Dim gravX As String, gravY As String, gravZ As String
        Dim momX As String, momY As String, momZ As String
        Dim rX As String, rY As String, rZ As String

        ' LCase makes the match case-insensitive, so "Inches" becomes " inch". Both feet+inch and
        ' imperial show as feet, and an unlisted name is kept as is, without a leading space.
        Select Case LCase(units)
            Case "mm"
                units = " mm"
            Case "cm"
                units = " cm"
            Case "m"
                units = " m"
            Case "km"
                units = " km"
            Case "inches"
                units = " inch"
            Case "feet"
                units = " feet"
            Case "feet+inch"
                units = " feet"
            Case "imperial"
                units = " feet"
            Case "miles"
                units = " miles"
        End Select

        strArea = gInfo.Area.ToString

        gravX = gInfo.Gravity.x.ToString
        gravY = gInfo.Gravity.y.ToString
        gravZ = gInfo.Gravity.z.ToString
        ' Each vector becomes three lines for x, y and z, the first two ending in "/". A centroid
        ' of (1, 2, 3) in mm reads "1 mm/", "2 mm/", "3 mm"; area gets no suffix.
        strGravity = gravX & units & "/" & vbCrLf
        strGravity = strGravity & gravY & units & "/" & vbCrLf
        strGravity = strGravity & gravZ & units

        momX = gInfo.Moment.x.ToString
        momY = gInfo.Moment.y.ToString
        momZ = gInfo.Moment.z.ToString
        ' The trailing " 4" marks a fourth-power unit, as in "5 mm 4/".
        strMoment = momX & units & " 4/" & vbCrLf
        strMoment = strMoment & momY & units & " 4/" & vbCrLf
        strMoment = strMoment & momZ & units & " 4"

        rX = gInfo.Radius.x.ToString
        rY = gInfo.Radius.y.ToString
        rZ = gInfo.Radius.z.ToString
        strRadius = rX & units & "/" & vbCrLf
        strRadius = strRadius & rY & units & "/" & vbCrLf
        strRadius = strRadius & rZ & units

    End Sub

    ''' <summary>
    ''' stat is passed as MsgBox's style argument, and the clicked-button result comes back as a
    ''' Short.
    ''' </summary>
    Function fShowMsgbox(ByRef msg As String, ByRef stat As Integer) As Short
        Dim rv As Integer
        rv = MsgBox(msg, stat)
        fShowMsgbox = rv
    End Function

End Module

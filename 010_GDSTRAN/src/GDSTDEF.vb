Option Strict Off
Option Explicit On

Imports Dravarel.MGDS

''' <summary>
''' The transfer definition's records and the window (.wdf) and xmultiplot (.xmp) definitions they
''' name, read from td_path into the structures of GDSTRAN1. Each file is plain text, one item a
''' line, a keyword and its value; blank lines and lines starting with # are skipped.
''' </summary>
Module GDSTDEF
    Enum transfer_entity_t
        window
        drawing
        xmultiplot
    End Enum

    ''' <summary>The lines of td_path &amp; name &amp; ext as (keyword, value) pairs.</summary>
    Private Function definition_lines(ByVal name As String, ByVal ext As String) As List(Of String())
        Dim path As String = td_path & name & ext
        Dim lines As New List(Of String())
        Dim fd As Integer = FreeFile()
        Dim line As String

        If Dir(path) = "" Then transfer_abort("No definition file " & path)
        FileOpen(fd, path, OpenMode.Input)
        While Not EOF(fd)
            line = Trim(LineInput(fd))
            If line <> "" And Left(line, 1) <> "#" Then
                lines.Add({LCase(Left(line, InStr(line & " ", " ") - 1)), Trim(Mid(line, InStr(line & " ", " ")))})
            End If
        End While
        FileClose(fd)
        Return lines
    End Function

    ''' <summary>The numbers of a value, then zeros.</summary>
    Private Function numbers(ByVal value As String) As List(Of Double)
        numbers = New List(Of Double)
        For Each s As String In Split(value & " 0 0 0 0")
            If s <> "" Then numbers.Add(Val(s))
        Next
    End Function

    Private Function extent_of(ByVal value As String) As Cad.DblExtent
        Dim n As List(Of Double) = numbers(value)
        extent_of.x1 = n(0)
        extent_of.y1 = n(1)
        extent_of.x2 = n(2)
        extent_of.y2 = n(3)
    End Function

    ''' <summary>
    ''' A window definition: "window NAME" (the window's name; the record's name by default),
    ''' "extent X1 Y1 X2 Y2" (its view), then each phase as "phase DRAWING FILE" (a drawing as the
    ''' TDF's drawing records name one) followed by its "status Editable|Hittable|Visible|Invisible"
    ''' (Visible by default), "visible 0|1", "lstyle STYLE", "cstyle STYLE", "pen N" (forced; -1
    ''' none), "modhue N" (the pen's hue; -1 by the phase's place), "include WILDCARD" and
    ''' "exclude WILDCARD" lines.
    ''' </summary>
    Sub read_wdf(ByRef name As String)
        Dim w As Integer = window_list_count
        Dim s As Integer = -1
        Dim u As Integer

        ReDim Preserve window_list(w + 1)
        ReDim Preserve phase_list(phase_list_count + 1)
        window_list(w).window_name = name
        window_list(w).phases.offset = phase_list_count
        For Each item As String() In definition_lines(name, ".wdf")
            Select Case item(0)
                Case "window"
                    window_list(w).window_name = item(1)
                Case "extent"
                    window_list(w).extent = extent_of(item(1))
                Case "phase"
                    s = phase_list_count
                    phase_list_count = phase_list_count + 1
                    ReDim Preserve phase_list(phase_list_count + 1)
                    phase_list(s) = New phase_record_t
                    u = InStr(item(1) & " ", " ")
                    phase_list(s).drawing_index = add_drawing_check(Left(item(1), u - 1), Trim(Mid(item(1), u)))
                    phase_list(s).drawing_status = PhStat.Visible
                    phase_list(s).phase_visibility = 1
                    phase_list(s).forced_linestyle = "<none>"
                    phase_list(s).forced_charstyle = "<none>"
                    phase_list(s).forced_pen = -1
                    phase_list(s).modhue = -1
                    phase_list(s).inclusions.offset = inclusion_list_count
                    phase_list(s).exclusions.offset = exclusion_list_count
                Case "status"
                    phase_list(s).drawing_status = [Enum].Parse(GetType(PhStat), item(1), True)
                Case "visible"
                    phase_list(s).phase_visibility = Val(item(1))
                Case "lstyle"
                    phase_list(s).forced_linestyle = item(1)
                Case "cstyle"
                    phase_list(s).forced_charstyle = item(1)
                Case "pen"
                    phase_list(s).forced_pen = Val(item(1))
                Case "modhue"
                    phase_list(s).modhue = Val(item(1))
                Case "include"
                    ReDim Preserve inclusion_list(inclusion_list_count + 1)
                    inclusion_list(inclusion_list_count).wildcard = item(1)
                    inclusion_list_count = inclusion_list_count + 1
                    phase_list(s).inclusions.count = phase_list(s).inclusions.count + 1
                Case "exclude"
                    ReDim Preserve exclusion_list(exclusion_list_count + 1)
                    exclusion_list(exclusion_list_count).wildcard = item(1)
                    exclusion_list_count = exclusion_list_count + 1
                    phase_list(s).exclusions.count = phase_list(s).exclusions.count + 1
            End Select
        Next
        filter_name(window_list(w).fixed_name, window_list(w).window_name)
        window_list(w).phases.count = phase_list_count - window_list(w).phases.offset
        window_list_count = window_list_count + 1
    End Sub

    ''' <summary>
    ''' An xmultiplot definition: "xmultiplot NAME" (the record's name by default), then each
    ''' photo as "photo WINDOW" (a window of the transfer) followed by its "extent X1 Y1 X2 Y2"
    ''' (where it lies), "scale F", "rotation COS SIN", and for a photo of another view "source
    ''' WINDOW", "source_extent X1 Y1 X2 Y2" and "source_rotation COS SIN" lines.
    ''' </summary>
    Sub read_xmp(ByRef name As String)
        Dim x As Integer = xmultiplot_list_count
        Dim t As Integer = -1
        Dim r As List(Of Double)

        ReDim Preserve xmultiplot_list(x + 1)
        xmultiplot_list(x).xmultiplot_name = name
        xmultiplot_list(x).windows.offset = xmp_window_list_count
        xmultiplot_list(x).windows.count = 0
        For Each item As String() In definition_lines(name, ".xmp")
            r = numbers(item(1))
            Select Case item(0)
                Case "xmultiplot"
                    xmultiplot_list(x).xmultiplot_name = item(1)
                Case "photo"
                    t = xmp_window_list_count
                    xmp_window_list_count = xmp_window_list_count + 1
                    xmultiplot_list(x).windows.count = xmultiplot_list(x).windows.count + 1
                    ReDim Preserve xmp_window_list(xmp_window_list_count + 1)
                    xmp_window_list(t) = New xmultiplot_window_t
                    xmp_window_list(t).Initialize()
                    xmp_window_list(t).window_name = item(1)
                    xmp_window_list(t).source_window_name = ""
                    xmp_window_list(t).scalef = 1
                    xmp_window_list(t).rotation(0) = 1
                    xmp_window_list(t).source_rotation(0) = 1
                Case "extent"
                    xmp_window_list(t).extent = extent_of(item(1))
                Case "scale"
                    xmp_window_list(t).scalef = Val(item(1))
                Case "rotation"
                    xmp_window_list(t).rotation(0) = r(0)
                    xmp_window_list(t).rotation(1) = r(1)
                Case "source"
                    xmp_window_list(t).source_window_name = item(1)
                Case "source_extent"
                    xmp_window_list(t).source_extent = extent_of(item(1))
                Case "source_rotation"
                    xmp_window_list(t).source_rotation(0) = r(0)
                    xmp_window_list(t).source_rotation(1) = r(1)
            End Select
        Next
        xmultiplot_list_count = xmultiplot_list_count + 1
    End Sub
End Module

' Calculates and shows the area, centre of gravity, moment of inertia and radius of gyration of
' the selected closed shapes. Loading the form runs the Start handler at once. That handler opens
' a Conversation and checks the selection. It then fills a GeoInfo, and mduApp.Output formats it
' into the four text boxes. Copy reads those boxes back and puts a labelled, aligned block on the
' clipboard.
Imports Dravarel.MGDS
Friend Class geoMain
    Inherits System.Windows.Forms.Form

    Sub EraseCRLF(ByRef tmpStr As String)

        Dim pos As Integer

        Do
            pos = InStr(tmpStr, vbCrLf)
            If pos = 0 Then Exit Do

            ' Rebuilds the string without the pair at pos, and the loop repeats until InStr
            ' returns 0. For example, "ab" & vbCrLf & "c" (length 5, pos 3) keeps Left 2 and Right
            ' 5-2-3+1=1 characters, giving "abc".
            tmpStr = Microsoft.VisualBasic.Left(tmpStr, pos - 1) & Microsoft.VisualBasic.Right(tmpStr, Len(tmpStr) - Len(vbCrLf) - pos + 1)
        Loop
    End Sub
    Sub LabelClear()

        With Me
            .txtArea.Text = ""
            .txtGravity.Text = ""
            .txtMoment.Text = ""
            .txtRadius.Text = ""
        End With

    End Sub
    Private Sub cmdCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCopy.Click

        Dim clipboardStr, tmpStr1, tmpStr2, tmpStr3 As String

        tmpStr1 = txtGravity.Text
        ' The three multi-line values are flattened so that each takes one clipboard line; the
        ' area text is used as it stands.
        EraseCRLF(tmpStr1)
        tmpStr2 = txtMoment.Text
        EraseCRLF(tmpStr2)
        tmpStr3 = txtRadius.Text
        EraseCRLF(tmpStr3)
        ' Each label plus its padding comes to 20 characters (4+16, 17+3, 17+3, 18+2), so all the
        ' values start in the same column.
        clipboardStr = "Area" & Space(16) & txtArea.Text & vbCrLf
        clipboardStr = clipboardStr & "Centre of Gravity" & Space(3) & tmpStr1 & vbCrLf
        clipboardStr = clipboardStr & "Moment of Inertia" & Space(3) & tmpStr2 & vbCrLf
        clipboardStr = clipboardStr & "Radius of Gyration" & Space(2) & tmpStr3

        My.Computer.Clipboard.Clear()
        My.Computer.Clipboard.SetText(clipboardStr)

    End Sub

    Private Sub cmdStart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStart.Click

        Dim area, centreGrav, momentInertia, radiusGyr, unit As String

        Dim rc As Integer

        Dim tmpStr As String

        Dim tmpGeoInfo As mduGlobal.GeoInfo

        ' enclose all the work in a bracket of calls
        ' to the Conversation Manager Start/Stop functions.
        tmpStr = "Properties of selected closed shapes " & vbCrLf
        tmpStr = tmpStr & "   (anticlockwise = positive) :"

        lblTitle.Text = tmpStr
        With New Conversation
            Try

                .Start()

                ' A selection that is not closed clears the boxes. Exit Sub inside Try still runs
                ' Finally, so Stop is still called.
                If Not mduCalculate.fIsSelectionClosedLine Then
                    LabelClear()
                    Exit Sub
                End If

                If mduCalculate.fIsSelectionSelfIntersect Then
                    rc = mduApp.fShowMsgbox("Include Self-Intersected line" & vbCrLf & "Continue?", &H1024)
                    ' Declining leaves the boxes holding whatever they showed before.
                    If rc = vbNo Then Exit Sub
                End If

                If mduGetGeoInfo.fGetGeoInfoMain(tmpGeoInfo) Then

                    ' Output fills these ByRef strings, and unit is appended straight after " sq"
                    ' for the area.
                    unit = ""
                    area = ""
                    centreGrav = ""
                    momentInertia = ""
                    radiusGyr = ""
                    mduApp.Output(tmpGeoInfo, area, unit, centreGrav, momentInertia, radiusGyr)

                    txtArea.Text = area & " sq" & unit
                    txtGravity.Text = centreGrav
                    txtMoment.Text = momentInertia
                    txtRadius.Text = radiusGyr
                    ' Repaints the form now, which also matters when this runs from Load, before
                    ' the dialog is first shown.
                    Me.Update()
                Else
                    LabelClear()
                End If
            Catch ex As ApiException
                MsgBox(ex.Message)
            Finally
                ' must always call .Stop() - use Try..Finally.
                If .Started Then .Stop()
            End Try
        End With
    End Sub
    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Results appear as soon as the form opens, without pressing Start.
        cmdStart_Click(eventSender, eventArgs)
    End Sub
End Class

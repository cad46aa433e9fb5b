Module Clouds
    ''' <summary>
    ''' Draws a freehand revision cloud as a chain of arcs of bulge oBulge, starting at a clicked
    ''' point, until the user closes it, cancels, or returns to the first point.
    ''' </summary>
    Public Sub DrawRevisionCloudFree(ByRef oBulge As Double)
        'Draw Revision cloud free hand
        Dim Conversation As Dravarel.MGDS.Conversation
        Dim LastVertex As Dravarel.MGDS.Cad.Vector 'Coordinates of where arcs start and ends
        Dim Length As Double 'Distance from the current point back to the first cloud point
        Dim Direction As Boolean
        Dim SubArc As Dravarel.MGDS.Cad.Vector
        Dim rc As Dravarel.MGDS.Snapped
        Dim np As Integer
        Dim jPts(1) As Dravarel.MGDS.Cad.PriTriple
        Dim iPts(1) As Dravarel.MGDS.Cad.PriTriple
        Dim Pt(2) As Dravarel.MGDS.Cad.Vector
        Dim PrevPt As Dravarel.MGDS.Cad.Vector
        Dim answer As String
        Dim fp, p As Dravarel.MGDS.Cad.Vector

        Direction = False
        Dim afterUndo As Boolean = False


        Conversation = New Dravarel.MGDS.Conversation
        Try
            Conversation.Start()

            ' Get first point of revision cloud.

            Dravarel.MGDS.Cad.SetCursorFromFile(My.Application.Info.DirectoryPath & "\revcloud_free.cur")
            rc = MUtilities.Hit("Enter first cloud point", Dravarel.MGDS.Snap.Nothing, fp)
            Dravarel.MGDS.Cad.MoveTo(fp)

            'Set start point of arc to first clicked point
            LastVertex = fp
            np = 1

            ' This exit sits inside the Try, so Finally still stops the conversation.
            If rc <> Dravarel.MGDS.Snapped.Mouse Then
                Exit Sub
            End If

            Do
                ' Works out the arcs as dynamic rubberband
                answer = ""

                ' np of 1 means no arc exists yet, either at the start or after the only arc was
                ' undone, so the rubberband starts at LastVertex and repeats until a point is
                ' given or the user cancels.
                If np = 1 Then
                    ' Get pointer to end point of cloud.
                    Do
                        rc = Dravarel.MGDS.Cad.RubberBandArc(p, answer, "Second cloud point, Esc To Cancel", _
                                Dravarel.MGDS.Snap.Nothing, LastVertex, Dravarel.MGDS.RBandArc.PBP, SubArc, oBulge)
                    Loop Until rc = Dravarel.MGDS.Snapped.Mouse Or rc = Dravarel.MGDS.Snapped.Escape
                    If rc = Dravarel.MGDS.Snapped.Escape Then
                        Exit Do
                    End If

                Else
                    rc = Dravarel.MGDS.Cad.RubberBandArc(p, answer, "Next cloud point, Esc To Cancel", _
                            Dravarel.MGDS.Snap.Nothing, PrevPt, Dravarel.MGDS.RBandArc.PBP, SubArc, oBulge)
                End If


                Select Case rc
                    Case Dravarel.MGDS.Snapped.Mouse

                        ' After an undo the pen goes back to the restored end vertex before the
                        ' next arc is added.
                        If afterUndo = True Then
                            Dravarel.MGDS.Cad.MoveTo(LastVertex)
                            afterUndo = False
                        End If

                        Dravarel.MGDS.Cad.BulgeTo(oBulge, p)

                        ' Save end pt of arc just added
                        PrevPt = p

                        ' Save primitive selected.

                        Dravarel.MGDS.Cad.GetPriSelections(1, jPts)
                        Dravarel.MGDS.Cad.CurPrimitive(jPts(0).llink, jPts(0).vlink, jPts(0).plink)
                        np = Dravarel.MGDS.Cad.GetCurPriNP()

                        ' After an undo that kept earlier arcs, the new arc is joined to that
                        ' primitive at LastVertex.
                        If Direction = True Then
                            Dravarel.MGDS.Cad.GetPriSelections(1, jPts)
                            Dravarel.MGDS.Cad.CurPrimitive(jPts(0).llink, jPts(0).vlink, jPts(0).plink)

                            'Join revision cloud to last point
                            Dravarel.MGDS.Cad.CurPriJoin(LastVertex, iPts(0).llink, iPts(0).vlink, iPts(0).plink, LastVertex)
                            np = Dravarel.MGDS.Cad.GetCurPriNP()

                            Direction = False
                        End If

                        ' Ending within 0.001 of the first point in x and y counts as closing the
                        ' cloud.
                        Length = System.Math.Sqrt((p.x - fp.x) ^ 2 + (p.y - fp.y) ^ 2)
                        If Length < 0.001 Then
                            Exit Do
                        End If

                    Case Dravarel.MGDS.Snapped.Enter
                        ' Enter closes the cloud with a last arc back to the first point, but
                        ' only when the primitive already has more than two points.
                        If np > 2 Then
                            Dravarel.MGDS.Cad.BulgeTo(oBulge, fp)
                        End If

                        Exit Do

                    Case Dravarel.MGDS.Snapped.Escape
                        Exit Do

                    ' Backspace removes the last arc.
                    Case Dravarel.MGDS.Snapped.Backspace         ' Manipulate start of arcs

                        ' The selection is read only on the first undo in a row, so repeated undos
                        ' keep working on the same primitive.
                        If afterUndo = False Then
                            Dravarel.MGDS.Cad.GetPriSelections(1, iPts)
                        End If

                        Dravarel.MGDS.Cad.CurPrimitive(iPts(0).llink, iPts(0).vlink, iPts(0).plink)
                        np = Dravarel.MGDS.Cad.GetCurPriNP()

                        ' With two points the single arc is deleted outright, and drawing restarts
                        ' from its first point.
                        If np = 2 Then
                            Dravarel.MGDS.Cad.GetCurPriPt(1, LastVertex)
                            'Save last point for use in next arc 
                            PrevPt = LastVertex
                            Dravarel.MGDS.Cad.SelectPrim()
                            Dravarel.MGDS.Cad.SelectAdd()
                            Dravarel.MGDS.Cad.DeleteSelection()
                            Direction = False
                            np = 1
                        Else
                            ' Otherwise the last vertex is dropped, and the new end point becomes
                            ' the start of the next arc.
                            Dravarel.MGDS.Cad.VertexDelete(np - 1, True)
                            Dravarel.MGDS.Cad.GetCurPriPt(np - 1, LastVertex)
                            PrevPt = LastVertex
                            'Change Direction So that realign of beginning of the arc towards rubberband point
                            Direction = True
                        End If

                        afterUndo = True
                        ' This keeps the loop running after an undo.
                        rc = Dravarel.MGDS.Snapped.Mouse
                End Select

            Loop Until rc <> Dravarel.MGDS.Snapped.Mouse

        Catch exDev As Dravarel.MGDS.ApiException
            MsgBox(exDev.Message, MsgBoxStyle.Exclamation)
        Finally
            If Conversation.Started Then Dravarel.MGDS.Cad.SetCursorFromFile("")
            If Conversation.Started Then Conversation.Stop()
        End Try
    End Sub

End Module

' Provides two interactive commands for line primitives. Each opens a conversation on the first
' session id, prompts for hits in a loop until Escape, and stops the conversation in Finally.
' CheckVertices steps through a picked primitive's vertices, rings each one on a temporary layer,
' shows its coordinates in FrmCheckVert and can delete it; an undo marker set before each ring and
' an Undo after the prompt remove the drawing again. ExplodePrim pastes a copy of a picked
' primitive onto a temporary layer and snips the original and the copy together. Both save the
' picked primitive's layer, object and primitive links after each hit and restore them with
' CurPrimitive before working on that primitive.
Option Strict Off
Option Explicit On

Imports Dravarel.MGDS
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Module check

    '##ModuleId=3B92BA6F00ED
    Public Sub CheckVertices()

        '** Demonstrates various functions for a line primitive
        Dim PriE() As Cad.PriTriple
        Dim Np As Integer
        Dim Ppt As Cad.Vector
        Dim Spt As Cad.Vector
        Dim Here As Cad.Vector
        Dim VertexPt As Cad.Vector
        Dim Closed As Boolean
        Dim j As Integer
        Dim XLow As Double
        Dim YLow As Double
        Dim YHigh As Double
        Dim XHigh As Double
        Dim WndDimension As WndDimension '* Window 2D or 3D ?
        Dim HitResult As Snapped
        Dim Marker As Double
        Dim chConv As New Conversation

        ' PriE only ever uses element 0, which holds the link triple of the primitive picked by
        ' the latest hit.
        ReDim PriE(0)

        Dim frm As FrmCheckVert
        frm = New FrmCheckVert
        frm.Show()
        Try
            ' An ApiException from here on ends in the message box, and Finally stops the
            ' conversation and resets the cursor only if Start succeeded.
            chConv.Start(MGlobals.MySessionId(0), 30000)

            Cad.DeselectAll()
            Cad.SelectPrim()

            '* Find out whether graphic area has 3D or 2D translation
            WndDimension = Cad.GetSetWndDimension
            If WndDimension <> WndDimension.ThreeD Then
                '** Work out size of 1 cm in window for use as vertex marking
                Cad.GetZoomArea(XLow, YLow, XHigh, YHigh)
                ' Marker is one hundredth of the zoom area's diagonal, e.g. a 400 by 300 area
                ' gives a diagonal of 500 and a Marker of 5. A 3D window instead computes it per
                ' pick from the object extent.
                Marker = Math.Sqrt(((XHigh - XLow) ^ 2) + ((YLow - YHigh) ^ 2)) / 100
            End If

            While (1)
                Cad.SetCursorFromFile(My.Application.Info.DirectoryPath & "\check_vert.cur")
                frm.CheckVertexText.Text = ""
                frm.CheckvertexPos.Text = ""
                HitResult = MUtilities.Hit("Select line primitive, Esc to cancel", Snap.SELine, Here)
                ' The links are read straight after the hit so that later calls can make the
                ' picked primitive current again.
                PriE(0).llink = Cad.GetCurLayLink()
                PriE(0).vlink = Cad.GetCurObjLink()
                PriE(0).plink = Cad.GetCurPriLink()
                Select Case HitResult
                    Case Snapped.Mouse
                        Np = Cad.GetCurPriNP
                        Cad.GetCurPriPt(1, Ppt)
                        If WndDimension = WndDimension.ThreeD Then
                            '** Work out size of 1 cm in window for use as vertex marking
                            Cad.GetCurObjExtent(XLow, YLow, XHigh, YHigh)
                            Marker = Math.Sqrt(((XHigh - XLow) ^ 2) + ((YLow - YHigh) ^ 2)) / 100
                        End If
                        Cad.GetCurPriPt(Np, Spt)
                        ' A closed primitive repeats its first point as its last, so that point is
                        ' not counted. For example, a square stored with 5 points reports 4
                        ' vertices.
                        Closed = PosEqPos(Ppt, Spt)
                        If Closed Then Np = Np - 1
                        frm.CheckVertexText.Text = "Number of vertices in Primitive is " & Np.ToString
                        If Closed Then
                            frm.CheckVertexText.Text = frm.CheckVertexText.Text & " - Closed"
                        End If
                        frm.Update()
                        j = 0
                        Do
                            'before any action setup the UNDO marker
                            Cad.UndoSetMarker()
                            j = j + 1

                            '**   Now get a point on primitive according to count
                            'retrieve data before UNDO
                            Cad.CurPrimitive(PriE(0).llink, PriE(0).vlink, PriE(0).plink)
                            Cad.GetCurPriPt(j, VertexPt)
                            frm.CheckvertexPos.Text = "Vertex " + j.ToString + ": " + VB6.Format(VertexPt.x, "0.000") + "/" + VB6.Format(VertexPt.y, "0.000") + "/" + VB6.Format(VertexPt.z, "0.000")
                            frm.Update()
                            '**   Check that we can reach all points of primitive
                            '   switch to temp layer
                            Cad.CreateFastDrawPhase(Cad.CreateTempLayer("Temp"), 100, PhStat.Editable)
                            '   set as draw phase
                            Cad.CurPhaseNum(-2)
                            '   here draw a circle (two semicircles) around vertex
                            VertexPt.x = VertexPt.x - Marker
                            ' The ring starts Marker to the left of the vertex. With vertex (10,0)
                            ' and Marker 5, it moves to (5,0), bulges to (15,0) and bulges back to
                            ' (5,0), giving two semicircles of radius 5 around the vertex.
                            Cad.CreateObject("circle:", VertexPt)

                            Cad.MoveTo(VertexPt)
                            VertexPt.x = VertexPt.x + (2 * Marker)
                            Cad.BulgeTo(1, VertexPt)
                            VertexPt.x = VertexPt.x - (2 * Marker)
                            Cad.BulgeTo(1, VertexPt)
                            'Efficient undo
                            If Np > 2 Then
                                HitResult = MUtilities.Hit("ENTER for next vertex, BkSp to delete this vertex, Esc to Cancel", Snap.Nothing, Here)
                            Else
                                HitResult = Snapped.Backspace
                                Do
                                    HitResult = MUtilities.Hit("ENTER for next vertex, Esc to Cancel", Snap.Nothing, Here)
                                Loop While HitResult = Snapped.Backspace
                            End If
                            ' The ring is undone before the key is acted on, so a deletion works
                            ' on the primitive without the temporary drawing.
                            Cad.Undo()
                            Select Case HitResult
                                Case Snapped.Escape
                                    frm.CheckVertexText.Text = ""
                                    frm.CheckvertexPos.Text = ""
                                    frm.Update()
                                    Exit Do
                                Case Snapped.Backspace
                                    Cad.CurPrimitive(PriE(0).llink, PriE(0).vlink, PriE(0).plink)
                                    ' Stepping j back lets the next pass's increment land on the
                                    ' same position again, which now holds the following vertex.
                                    ' Np shrinks so the loop end moves with it.
                                    j = j - 1
                                    Np = Np - 1
                                    Cad.VertexDelete(j, True)
                                    frm.CheckVertexText.Text = "Number of vertices in Primitive is " & Np.ToString
                                    frm.Update()
                            End Select
                            '**   Loop until done (could do this with 2 loops J=1 to NP,I=1 to J)
                        Loop While Not (j = Np) And Np >= 2
                    Case Snapped.Escape
                        Exit While
                End Select

            End While
        Catch x As ApiException
            MsgBox(x.Message, MsgBoxStyle.Exclamation, "Error message")
        Finally
            ' The cursor set in the loop is reset only when the conversation was started.
            If chConv.Started Then Cad.SetCursorFromFile("")
            If chConv.Started Then chConv.Stop()
            ' The form is closed on every exit path, including errors.
            frm.Close()
        End Try
    End Sub

    '##ModuleId=3B92BA7300B9
    Public Sub ExplodePrim()

        '** Demonstrates various functions for a line primitive
        Dim PriE(0) As Cad.PriTriple
        ' Pri receives the selection made by the paste.
        Dim Pri() As Cad.PriTriple
        Dim HitResult As Snapped
        Dim Here As Cad.Vector
        Dim Origin As Cad.Vector
        Dim chConv As New Conversation


        Try
            chConv.Start(MGlobals.MySessionId(0), 30000)


            Cad.DeselectAll()
            Cad.SelectPrim()
            ' Each mouse hit on a line primitive is processed; Escape leaves the loop.
            While (1)
                HitResult = MUtilities.Hit("Select line primitive to explode, Esc to cancel", Snap.SELine, Here)
                PriE(0).llink = Cad.GetCurLayLink()
                PriE(0).vlink = Cad.GetCurObjLink()
                PriE(0).plink = Cad.GetCurPriLink()

                Select Case HitResult
                    Case Snapped.Mouse
                        Cad.CurPrimitive(PriE(0).llink, PriE(0).vlink, PriE(0).plink)
                        ' Only primitives with more than two points are processed; shorter ones
                        ' are skipped and the next hit is requested.
                        If Cad.GetCurPriNP > 2 Then
                            Cad.SelectAdd()
                            ' The picked primitive is copied and pasted into a new object on a
                            ' temporary layer, which leaves the pasted copy selected.
                            Cad.CopySelection()
                            Cad.CreateFastDrawPhase(Cad.CreateTempLayer("Temp"), 100, PhStat.Editable)
                            Cad.CurPhaseNum(-2)
                            Cad.CreateObject("temp:", Origin)
                            Cad.Paste()
                            ' Pri is sized to one entry to receive the first selected primitive,
                            ' the pasted copy.
                            ReDim Pri(0)
                            Cad.GetPriSelections(1, Pri)
                            ' De-select all primitives
                            Cad.SelectPrim()
                            'reslect original one
                            Cad.CurPrimitive(PriE(0).llink, PriE(0).vlink, PriE(0).plink)
                            Cad.SelectAdd()
                            'add temp primitive to the selction
                            Cad.CurPrimitive(Pri(0).llink, Pri(0).vlink, Pri(0).plink)
                            Cad.SelectAdd()
                            'and snip all primitive indexed by items 1 and 2
                            Cad.SnipSel(Snip.DelNone)
                            'if we created the temp layer, delete it.
                            If Cad.IsCurLayTemp Then
                                Cad.DeleteLayer(Cad.GetCurLayLink, Save.RequestSave)
                            End If
                        End If
                    Case Snapped.Escape
                        Exit While
                End Select
            End While
        Catch x As ApiException
            MsgBox(x.Message, MsgBoxStyle.Exclamation, "Error message")
        Finally
            ' Only a conversation that actually started is stopped, so a failed Start does not
            ' raise a second error here.
            If chConv.Started Then chConv.Stop()
        End Try
    End Sub

End Module

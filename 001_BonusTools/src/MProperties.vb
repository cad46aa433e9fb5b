' Interactive command that copies colour, line or character style, and layer or object placement
' from a picked source onto destination picks. It starts a Conversation, saves the current line
' style, character style and colour, then runs two prompt loops. The first loop takes the source
' and fills the options dialog labels. The second applies the source properties to each pick until
' Escape, copying only what the MGlobals match flags allow. Enter in either loop shows the options
' dialog. The saved styles are restored after the second loop, and the Finally block disposes the
' dialog and stops the conversation if it was started.
Imports Dravarel.MGDS.Cad
Imports Dravarel.MGDS
Imports VB = Microsoft.VisualBasic


Module MProperties

	Public Sub MatchProperties()

		Dim s As Snapped
		Dim pinit As Vector
		Dim ret As Boolean
		Dim sourcePrompt As String = ""
		Dim destPrompt As String = ""
		Dim cn As Conversation
		Dim cline As String = ""
		Dim ctext As String = ""
		Dim answer As String = ""
		Dim tlayname As String = ""
		Dim tobjname As String = ""
		Dim cmode As SelectionMode
		Dim options As New matchMain
		Dim sLayer As Integer = 0
		Dim srcLineStyle As String = ""
		Dim sObject As Integer = 0
		Dim srcCharStyle As String = ""
		Dim sPrim As Integer = 0
		Dim clayobjValue As Integer = 0
		Dim cRed As Integer = 0
		Dim cBlue As Integer = 0
		Dim cGreen As Integer = 0
		Dim cHue As Integer = 255
		Dim salayobjValue As Integer = 0
		Dim saRed As Integer = 0
		Dim saGreen As Integer = 0
		Dim saBlue As Integer = 0
		Dim saHue As Integer = 255
		Dim layer As Integer = 0
		Dim tobject As Integer = 0
		Dim tprimitive As Integer = 0
		Dim priType As String = ""
		Dim curlaytype As String = ""

		ret = True
		cn = New Conversation
		Try
			cn.Start(MGlobals.MySessionId(0), 30000)
			' The current line style, character style and colour are read here so they can be put
			' back once the destination loop ends.
			UndoDisable()
			DeselectAll()
			cmode = GetSelectMode()
			GetSetLineStyle(cline)
			GetSetCharStyle(ctext)
			GetSetColourEx(salayobjValue, saRed, saGreen, saBlue, saHue)
			' Object mode allows only CheckBox1 and primitive mode allows only CheckBox2; in any
			' other mode the prompts stay empty.
			If (cmode = SelectionMode.Obj) Then
				options.CheckBox1.Enabled = True
				options.CheckBox2.CheckState = CheckState.Checked
				options.CheckBox2.CheckState = CheckState.Unchecked
				options.CheckBox2.Enabled = False
				sourcePrompt = "Select source object, Enter to change options, Esc to quit"
				destPrompt = "Select destination object, Enter to change options, Esc to quit"
			ElseIf (cmode = SelectionMode.Prim) Then
				options.CheckBox1.CheckState = CheckState.Unchecked
				options.CheckBox1.Enabled = False
				options.CheckBox2.Enabled = True
				options.CheckBox2.CheckState = CheckState.Checked
				sourcePrompt = "Select source primitive, Enter to change options, Esc to quit"
				destPrompt = "Select destination primitive, Enter to change options, Esc to quit"
			End If

			SetCursorFromFile((My.Application.Info.DirectoryPath & "\picker.cur"))
			Do
				' The loop repeats until a mouse pick lands on a layer whose type is not Assembly.
				' Enter shows the dialog and keeps looping, and Escape leaves the Sub with the
				' saved styles not restored.
				s = GetArg(pinit, answer, sourcePrompt, Snap.SEPrimitive)
				If (s = Snapped.Mouse) Then
					GetCurLayType(curlaytype)
					If (curlaytype = "Assembly") Then
						ret = False
					Else
						ret = True
					End If
					If ret Then
						ResetPrim()
						sLayer = GetCurLayLink()
						GetCurLayName(tlayname)
						options.Label1.Text = tlayname
						sObject = GetCurObjLink()
						GetCurObjName(tobjname)
						options.Label2.Text = tobjname
						sPrim = GetCurPriLink()
						GetSetColourEx(clayobjValue, cRed, cGreen, cBlue, cHue)
						' A value of 0 means ByPhase, a positive value is a preference index whose
						' RGB is looked up, and -1 means an explicit RGB. The fourth component is
						' used as the alpha of the label colour.
						If (clayobjValue = 0) Then
							options.Label3.Text = "ByPhase"
						ElseIf (clayobjValue > 0) Then
							options.Label3.Text = clayobjValue.ToString
							GetPrefColourEx(clayobjValue, cRed, cGreen, cBlue, cHue)
							options.Label3.BackColor = Color.FromArgb(cHue, cRed, cGreen, cBlue)
						Else
							If (clayobjValue = -1) Then
								options.Label3.Text = cRed.ToString & "/" & cGreen.ToString & "/" & cBlue.ToString & "/" & cHue.ToString
								options.Label3.BackColor = Color.FromArgb(cHue, cRed, cGreen, cBlue)
							End If

						End If

						GetCurPriType(priType)
						' A character style is captured only for TEXT and a line style only for
						' LINE; only these are applied later.
						If (priType = "TEXT") Then
							GetCurPriStyle(srcCharStyle)
							options.CheckBox5.Enabled = True
							options.Label5.Text = srcCharStyle
							options.CheckBox4.CheckState = CheckState.Unchecked
						ElseIf (priType = "LINE") Then
							GetCurPriStyle(srcLineStyle)
							options.CheckBox4.Enabled = True
							options.Label4.Text = srcLineStyle
							options.CheckBox5.CheckState = CheckState.Unchecked
						End If
					End If
				ElseIf (s = Snapped.Enter) Then
					options.ShowDialog()
					ret = False
				ElseIf (s = Snapped.Escape) Then
					SetCursorFromFile("")
					Exit Sub
				End If

			Loop While (Not ret)


			SetCursorFromFile("")
			' Each accepted pick sets ret back to False, so this loop ends only on Escape.
			Do
				s = GetArg(pinit, answer, destPrompt, Snap.SEPrimitive)
				If (s = Snapped.Mouse) Then
					GetCurLayType(curlaytype)
					If (curlaytype = "Assembly") Then
						ret = False
					Else
						ret = True
					End If
					If ret Then
						' The undo marker is set before any change, so each destination can be
						' undone as one step.
						UndoSetMarker()
						SelectAdd()
						layer = GetCurLayLink()
						tobject = GetCurObjLink()
						tprimitive = GetCurPriLink()
						If matchCol Then
							SetColourEx(clayobjValue, cRed, cGreen, cBlue, cHue)
						End If

						GetCurPriType(priType)
						If ((priType = "TEXT") And matchChar) Then
							SetCharStyle(srcCharStyle)
						ElseIf ((priType = "LINE") And matchLine) Then
							SetLineStyle(srcLineStyle)
						End If
						' With the source primitive made current, ObjectGet runs with the target's
						' ids when layers differ. Otherwise PrimitiveGet runs when matchObj is set
						' and the layer or object differs.
						CurPrimitive(sLayer, sObject, sPrim)
						If matchLay Then
							If (layer <> sLayer) Then
								ObjectGet(layer, tobject, False)
							End If

						ElseIf (matchObj _
									AndAlso ((layer <> sLayer) _
									Or (tobject <> sObject))) Then

							PrimitiveGet(layer, tobject, tprimitive, False)
						End If
						DeselectAll()
						ret = False
					End If
				ElseIf (s = Snapped.Enter) Then
					options.ShowDialog()
					ret = False
				ElseIf (s = Snapped.Escape) Then
					Exit Do
				End If

			Loop While (Not ret)
			' Puts back the styles and colour saved at the start. An ApiException skips this step.
			SetLineStyle(cline)
			SetCharStyle(ctext)
			SetColourEx(salayobjValue, saRed, saGreen, saBlue, saHue)
		Catch ex As ApiException
			' Only ApiException is caught and shown; other exceptions propagate after the Finally
			' block.
			MsgBox(ex.Message, vbExclamation, "Match Properties")
		Finally
			options.Dispose()
			If (cn.Started = True) Then
				SetCursorFromFile("")
				cn.Stop()
			End If
		End Try

	End Sub ' MatchProperties
End Module

' Acts as a launcher with no visible work of its own: the program is started with command-line
' arguments, runs one action and closes its main form. FMain_Load stores the first argument in
' MySessionId(0) and passes a later one to Dispatch_action as the action name. With no action it
' runs Create_toolbars, which builds a "Bonus Tools" toolbar in the CAD host. Each button
' relaunches this same executable with a session token and one of the keywords that
' Dispatch_action recognises.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class FMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The toolbar calls only run between conv.Start and conv.Stop. The Finally block makes sure
    ''' Stop runs on every exit path, including the Exit Sub inside a Catch.
    ''' </summary>
    Private Sub Create_toolbars()

        Dim conv As New Dravarel.MGDS.Conversation

        Try
            conv.Start()

            ' In VB, a String compared with = Nothing is true for both Nothing and "". So the
            ' session list is fetched when no first argument was given, and also when that
            ' argument was empty.
            If MySessionId(0) = Nothing Then
                Try
                    ' ReDim takes an upper bound, so the array gets one more element than the
                    ' session count. GetSessionIDs then fills MySessionId, starting from the 1
                    ' passed as its second argument.
                    ReDim MySessionId(Dravarel.MGDS.Cad.GetSessionCount())
                    Dim Count As Integer = Dravarel.MGDS.Cad.GetSessionIDs(MySessionId, 1)
                Catch ex As Dravarel.MGDS.ApiException
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Error message")
                    Exit Sub
                End Try
            End If

            Dim mytoolbar As String
            Dim mybutton As String
            mytoolbar = "Bonus Tools"
            mybutton = ""

            'Create toolbar : 

            Dravarel.MGDS.Cad.TBarCustomCreate(mytoolbar, Dravarel.MGDS.Docking.Top, "", 0, 0)

            'create buttons : 

            Dim MyEvent As Integer

            ' Every button follows the same pattern: ask the host for a free toolbar event, and
            ' add the button only when a non-zero event comes back. When none is free, that button
            ' is skipped silently and the remaining buttons are still tried.
            mybutton = "Draw_clouds"
            MyEvent = Dravarel.MGDS.Cad.GetFreeToolbarEvent(0)
            If MyEvent <> 0 Then
                ' The command line is this executable's full quoted path, then %%MGDSID%% in the
                ' first-argument slot, which FMain_Load reads into MySessionId(0), then the action
                ' keyword. The bitmap must sit next to the executable.
                Dravarel.MGDS.Cad.TBarInsertButtonFromFile(mytoolbar, 99, mybutton, "{/tmw}""" & My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe"" %%MGDSID%% Clouds", Dravarel.MGDS.TBarButton.Push, "Draw Clouds", MyEvent, My.Application.Info.DirectoryPath & "\Cloud_free.bmp")
            End If

            mybutton = "Check_vert"
            MyEvent = Dravarel.MGDS.Cad.GetFreeToolbarEvent(0)
            If MyEvent <> 0 Then
                Dravarel.MGDS.Cad.TBarInsertButtonFromFile(mytoolbar, 99, mybutton, "{/tmw}""" & My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe"" %%MGDSID%% Check", Dravarel.MGDS.TBarButton.Push, "Check Vertices", MyEvent, My.Application.Info.DirectoryPath & "\Check_vert.bmp")
            End If

            mybutton = "Parabola_PP"
            MyEvent = Dravarel.MGDS.Cad.GetFreeToolbarEvent(0)
            If MyEvent <> 0 Then
                Dravarel.MGDS.Cad.TBarInsertButtonFromFile(mytoolbar, 99, mybutton, "{/tmw}""" & My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe"" %%MGDSID%% PPP", Dravarel.MGDS.TBarButton.Push, "Draw Parabola PP", MyEvent, My.Application.Info.DirectoryPath & "\Parabola_PP.bmp")
            End If

            mybutton = "Parabola_LL"
            MyEvent = Dravarel.MGDS.Cad.GetFreeToolbarEvent(0)
            If MyEvent <> 0 Then
                Dravarel.MGDS.Cad.TBarInsertButtonFromFile(mytoolbar, 99, mybutton, "{/tmw}""" & My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe"" %%MGDSID%% LLL", Dravarel.MGDS.TBarButton.Push, "Draw Parabola LL", MyEvent, My.Application.Info.DirectoryPath & "\Parabola_LL.bmp")
            End If

            mybutton = "Geometric"
            MyEvent = Dravarel.MGDS.Cad.GetFreeToolbarEvent(0)
            If MyEvent <> 0 Then
                Dravarel.MGDS.Cad.TBarInsertButtonFromFile(mytoolbar, 99, mybutton, "{/tmw}""" & My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe"" %%MGDSID%% Geometric", Dravarel.MGDS.TBarButton.Push, "Geometric Properties", MyEvent, My.Application.Info.DirectoryPath & "\Geometric.bmp")
            End If

            mybutton = "Match"
            MyEvent = Dravarel.MGDS.Cad.GetFreeToolbarEvent(0)
            If MyEvent <> 0 Then
                Dravarel.MGDS.Cad.TBarInsertButtonFromFile(mytoolbar, 99, mybutton, "{/tmw}""" & My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe"" %%MGDSID%% Match", Dravarel.MGDS.TBarButton.Push, "Match Properties", MyEvent, My.Application.Info.DirectoryPath & "\Match.bmp")
            End If

            mybutton = "Explode"
            MyEvent = Dravarel.MGDS.Cad.GetFreeToolbarEvent(0)
            If MyEvent <> 0 Then
                Dravarel.MGDS.Cad.TBarInsertButtonFromFile(mytoolbar, 99, mybutton, "{/tmw}""" & My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe"" %%MGDSID%% Explode", Dravarel.MGDS.TBarButton.Push, "Explode", MyEvent, My.Application.Info.DirectoryPath & "\Explode.bmp")
            End If

        Catch ex As Dravarel.MGDS.ApiException
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Error message")
            Exit Sub
        Finally
            ' Started is checked because Start can throw before the conversation is open, and
            ' calling Stop then would be wrong.
            If conv.Started Then conv.Stop()
        End Try
    End Sub

    Private Sub FMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim Sargs As String = ""
        Dim Iargs As Integer = 1
        Dim command As String
        ' Only the first argument goes to MySessionId(0). Each later argument overwrites Sargs, so
        ' the last one wins. For example, the arguments (id, "Clouds", "Check") dispatch "Check".
        For Each command In My.Application.CommandLineArgs
            If Iargs = 1 Then
                MySessionId(0) = command
            Else
                Sargs = command
            End If
            Iargs = Iargs + 1
        Next
        ' A single argument, or none, leaves Sargs empty, so the default is toolbar creation. With
        ' no arguments, MySessionId(0) keeps whatever value it already had.
        If Sargs = "" Then Sargs = "Create"
        Call Dispatch_action(Sargs)
        ' The form closes after one action, which ends the run. Each toolbar click therefore
        ' starts a fresh process.
        Me.Close()

    End Sub

    Private Sub Dispatch_action(ByVal action As String)

        Dim size As Integer = 6

        ' The keywords must match the ones built into the button commands in Create_toolbars.
        ' Because there is no Case Else, an unknown keyword does nothing and the form simply
        ' closes.
        Select Case action

            Case Is = "Create"
                Call Create_toolbars()
            Case Is = "Clouds"
                Call DrawRevisionCloudFree(DEFAULT_BULGE)
            Case Is = "Check"
                Call CheckVertices()
            Case Is = "PPP"
                Call CreateParabolaPP()
            Case Is = "LLL"
                Call CreateParabolaLL()
            Case Is = "Geometric"
                Call GetGeometrics()
            Case Is = "Match"
                Call MatchProperties()
            Case Is = "Explode"
                Call ExplodePrim()
        End Select

    End Sub

End Class

' Stand-in for Visual Basic's AppActivate (not the VB runtime): the stand-in CAD host has no
' window, so a title that names none of this machine's windows is passed over. Compiled into
' the programs that call AppActivate; it hands every other title on to the runtime.
Module AppActivateStandIn
    Public Sub AppActivate(ByVal title As String)
        Try
            Microsoft.VisualBasic.Interaction.AppActivate(title)
        Catch ex As ArgumentException
            ' The host's window: nothing here to bring forward.
        End Try
    End Sub
End Module

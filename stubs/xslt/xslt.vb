' Stand-in of the command-line XSLT processor xslt.exe that Convert OS MasterMap (008_convert)
' runs as: xslt.exe -q "<input>" "<stylesheet>" "<output>" ["<name>=<value>" ...]
' It hands the transformation to xsltproc, reading "\" in the three paths as "/", passing each
' name=value as a stylesheet string parameter, and returns xsltproc's exit status; xsltproc's
' errors reach this process's standard error.
Module Program
    Function Main(args As String()) As Integer
        Dim files As New List(Of String)
        Dim parameters As String = ""
        For Each arg As String In args
            If arg = "-q" Then
                ' Quiet: xsltproc prints nothing but errors already.
            ElseIf files.Count < 3 Then
                files.Add(arg.Replace("\", "/"))
            Else
                Dim equals As Integer = arg.IndexOf("=")
                parameters &= " --stringparam " & Quote(arg.Substring(0, equals)) & " " & Quote(arg.Substring(equals + 1))
            End If
        Next
        If files.Count < 3 Then
            Console.Error.WriteLine("usage: xslt.exe -q <input> <stylesheet> <output> [name=value ...]")
            Return 1
        End If

        Dim xsltproc As New Diagnostics.Process()
        xsltproc.StartInfo.FileName = "xsltproc"
        xsltproc.StartInfo.Arguments = "--output " & Quote(files(2)) & parameters & " " & Quote(files(1)) & " " & Quote(files(0))
        xsltproc.StartInfo.UseShellExecute = False
        xsltproc.Start()
        xsltproc.WaitForExit()
        Return xsltproc.ExitCode
    End Function

    ' One argument in double quotes, as the runtime splits a command line on this machine.
    Private Function Quote(text As String) As String
        Return """" & text.Replace("\", "\\").Replace("""", "\""").Replace("$", "\$").Replace("`", "\`") & """"
    End Function
End Module

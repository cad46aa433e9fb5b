' Stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility, not the library
' itself), which Mono lacks: only the members the programs call, under the names they import.
' Compiled into the programs that use it.
Namespace Global.Microsoft.VisualBasic.Compatibility.VB6
    Public Module Support
        Public Function Format(ByVal expression As Object, Optional ByVal style As String = "") As String
            Return Global.Microsoft.VisualBasic.Strings.Format(expression, style)
        End Function

        ' A twip is 1/1440 inch; the screen's dots per inch turn it into pixels.
        Private Function TwipsPerPixel(ByVal horizontal As Boolean) As Double
            Using g As Global.System.Drawing.Graphics = Global.System.Drawing.Graphics.FromHwnd(Global.System.IntPtr.Zero)
                Return 1440 / If(horizontal, g.DpiX, g.DpiY)
            End Using
        End Function

        Public Function TwipsToPixelsX(ByVal x As Double) As Double
            Return x / TwipsPerPixel(True)
        End Function

        Public Function TwipsToPixelsY(ByVal y As Double) As Double
            Return y / TwipsPerPixel(False)
        End Function

        Public Function PixelsToTwipsX(ByVal x As Double) As Double
            Return x * TwipsPerPixel(True)
        End Function

        Public Function PixelsToTwipsY(ByVal y As Double) As Double
            Return y * TwipsPerPixel(False)
        End Function
    End Module
End Namespace

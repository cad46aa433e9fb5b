''' <summary>
''' Holds assembly-wide shared state as Friend fields that any code in the project can read and
''' change: batch plotting settings such as paper and view sizes, orientation, colour mode, scale
''' and quality, plus general project and alias settings. The integer IDs start at -1, fileCount at
''' 0, and fileType at WND until code assigns them.
''' </summary>
Module Globals
    'Batch plotting
    Friend mgdsDoc, tagroot As String
    Friend cadDialogStatus As Boolean
    Friend wndPhysical, principleWnd As String
    Friend plotColour, plotMono As Boolean
    Friend plotOptions As String
    Friend BatchTime As Date
    Friend pwidth, pheight, vwidth, vheight, plotScale As Double
    Friend viewOrient, plotOrient As Dravarel.MGDS.PaperOrient
    Friend plotLength, plotWidth, plotQuality As Integer
    'General
    Friend alias_dir As String = ""
    Friend projectDB As String = ""
    Friend dbid As Integer = -1
    Friend cpj_dir As String = ""
    Friend wnd_dir As String = ""
    Friend aliasQuery As Integer = -1
    Friend aliasName As String = ""
    Friend aliasPath As String = ""
    Friend expandable As Boolean = False
    Friend physical As String = ""
    Friend fileCount As Integer = 0
    Friend fileType As Dravarel.MGDS.StartFileType = Dravarel.MGDS.StartFileType.WND
End Module

Option Strict Off
Option Explicit On

Imports Dravarel.MGDS

''' <summary>
''' Export to TDF on the project system, the inverse of Import from TDF: the chosen window files
''' of the window alias and layers of the layer alias become a transfer definition beside which
''' each layer is written as a drawing (NAME.bif, or NAME.aif as ASCII) and each window as a
''' window definition (NAME.wdf), with the log file as import writes it.
''' </summary>
Module EXPORT
    Sub export_data()
        Dim project_link, layer_query, llink, fd As Integer
        Dim file As String = ""
        Dim name As String = ""
        Dim fixed As String = ""
        Dim tdf_name, ext As String
        Dim links As New List(Of Integer)
        Dim c As New Dravarel.MGDS.Conversation

        logfile = FreeFile()
        select_import_alias(project_file)

        ' offer the window files of the window alias and the layers of the layer alias
        With GDSExportFrm.DefInstance
            .WindowExportList.Items.Clear()
            .LayerExportList.Items.Clear()
            file = Dir(w_alias_dir & "*.WND")
            Do While file <> ""
                .WindowExportList.Items.Add(file)
                file = Dir()
            Loop
            project_link = CF.DBOpen(project_file)
            layer_query = CF.QLayerOpen(project_link, True, "*", l_alias_name)
            If CF.QLayerHasCurrentRecord(layer_query) Then
                Do
                    CF.QLayerGetLinkNumber(layer_query, llink)
                    CF.GetLayerNameFromLink(project_file, llink, name)
                    links.Add(llink)
                    .LayerExportList.Items.Add(name)
                Loop While CF.QLayerMoveNext(layer_query)
            End If
            CF.QLayerClose(layer_query)
            CF.DBClose(project_link)
            .ShowDialog()
            ext = IIf(.AsciiExportChk.Checked, ".aif", ".bif")
        End With

        ' select the transfer definition file to write
        With StatusForm.DefInstance.SelectTDF
            .DefaultExt = "tdf"
            .CheckPathExists = True
            .CheckFileExists = False
            .FileName = ""
            .Title = "Export to Transfer Definition File"
            .Filter = "Transfer Definition Files (*.tdf)|*.tdf"
            .FilterIndex = 1
            .ShowDialog()
            tdf_name = .FileName
        End With
        If tdf_name = "" Then transfer_abort("No transfer definition file selected")
        td_path = Mid(tdf_name, 1, InStrRev(Replace(tdf_name, "/", "\"), "\"))
        tdf_name = Mid(tdf_name, Len(td_path) + 1)
        FileOpen(logfile, td_path & Left(tdf_name, InStr(tdf_name, ".") - 1) & ".log", OpenMode.Output)
        logfile_open = 1
        debug_msg(1, "Selected transfer definition file " & td_path & tdf_name)

        fd = FreeFile()
        FileOpen(fd, td_path & tdf_name, OpenMode.Output)
        Try
            c.Start(mgds_sessionId(0), 30000)
            For Each n As Integer In GDSExportFrm.DefInstance.LayerExportList.SelectedIndices
                name = GDSExportFrm.DefInstance.LayerExportList.Items(n)
                filter_name(fixed, name)
                debug_msg(1, "Exporting layer " & name & " to " & fixed & ext)
                PrintLine(fd, "drawing " & Replace(name, " ", "_") & " " & fixed & ext)
                ' a window holding only the layer is saved as its drawing
                Cad.CreateWnd()
                Cad.CreateLinkedLayer(links(n), 1)
                Cad.SaveAs(td_path & fixed & ext)
                Cad.CloseWindow(Save.DoNotSave)
            Next
            For Each file In GDSExportFrm.DefInstance.WindowExportList.SelectedItems
                name = Left(file, InStrRev(file, ".") - 1)
                filter_name(fixed, name)
                debug_msg(1, "Exporting window " & file & " to " & fixed & ".wdf")
                PrintLine(fd, "window " & fixed)
                write_wdf(w_alias_dir & file, name, td_path & fixed & ".wdf", ext)
            Next
        Catch e As Dravarel.MGDS.ApiException
            MsgBox("Conversation error, aborting.", MsgBoxStyle.Exclamation, "GDS Transfer")
            transfer_abort("Conversation error, aborting.")
        Finally
            c.Stop()
        End Try
        FileClose(fd)
        FileClose(logfile)
        transfer_end()
    End Sub

    ''' <summary>
    ''' A window file's view and phases (each naming its layer's drawing as the drawing records do)
    ''' written as the window definition read_wdf reads.
    ''' </summary>
    Private Sub write_wdf(ByVal wnd_file As String, ByVal name As String, ByVal wdf_file As String, ByVal ext As String)
        Dim fd As Integer = FreeFile()
        Dim n As Integer = 1
        Dim layer As String = ""
        Dim fixed As String = ""
        Dim text As String = ""
        Dim left_, top, right_, bottom As Double

        Cad.OpenWnd(wnd_file, True)
        Cad.GetZoomArea(left_, top, right_, bottom)
        FileOpen(fd, wdf_file, OpenMode.Output)
        PrintLine(fd, "window " & name)
        PrintLine(fd, "extent " & String.Join(" ", Array.ConvertAll(New Double() {left_, bottom, right_, top}, Function(v) Trim(Str(v)))))
        Do While Cad.CurPhaseNum(n)
            CF.GetLayerNameFromLink(project_file, Cad.GetCurPhaseLink(), layer)
            filter_name(fixed, layer)
            PrintLine(fd, "phase " & Replace(layer, " ", "_") & " " & fixed & ext)
            PrintLine(fd, "  status " & Cad.GetCurPhaseStatus().ToString())
            PrintLine(fd, "  pen " & Cad.GetCurPhasePen())
            Cad.GetCurPhaseLStyle(text)
            If text <> "" Then PrintLine(fd, "  lstyle " & text)
            Cad.GetCurPhaseCStyle(text)
            If text <> "" Then PrintLine(fd, "  cstyle " & text)
            ' build_windows writes the exclusions as "NOT <wildcard>" lines and the inclusions after
            Cad.GetCurPhaseInc(text)
            For Each entry As String In Split(Replace(text, vbCr, ""), vbLf)
                If Left(entry, 4) = "NOT " Then
                    PrintLine(fd, "  exclude " & Mid(entry, 5))
                ElseIf entry <> "" Then
                    PrintLine(fd, "  include " & entry)
                End If
            Next
            n = n + 1
        Loop
        FileClose(fd)
        Cad.CloseWindow(Save.DoNotSave)
    End Sub
End Module

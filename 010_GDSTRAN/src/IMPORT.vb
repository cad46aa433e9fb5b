Imports Dravarel.MGDS

''' <summary>
''' The globals cifScan, assemblyOrigin, assemblyLink, objALink, highest_ref_id, memberLink and refObj carry
''' state between read_CIF and FindMember for the CIF file being read.
''' </summary>
Module IMPORT
    Friend cifScan As Boolean = False
    Friend assemblyOrigin As Boolean = False
    Friend assemblyLink As Int32
    Friend objALink As Int32
    Friend highest_ref_id As Int32
    Friend memberLink() As Cad.ObjPair
    Friend refObj As Cad.Vector
    ''' <summary>
    ''' layer stays 0 until a layer link is known. A positive value is either an existing layer
    ''' found by the clash check or the layer import_drawings created. replace_drawing only matters
    ''' when the clash check set layer.
    ''' </summary>
    Structure drawing_record_t
        Dim drawing_name As String
        Dim filename As String
        Dim pathname As String
        Dim layer As Short
        Dim replace_drawing As Boolean
    End Structure

    Private drawing_list() As drawing_record_t
    Private drawing_list_count As Integer

    Public missing_drawing_name As String
    Public ignore_missing_drawings As Boolean
    Public clashing_drawing_name As String
    Public clashing_fgb_name As String
    Public clashing_replace_layer As Boolean
    Public clashing_ask_again As Boolean

    Function add_drawing_check(ByRef drawing_name As String, ByRef filename As String) As Integer
        Dim i As Integer

        Dim my_draw As String = ""
        filter_name(my_draw, drawing_name)

        ' Check whether the drawing is already in the drawing list
        For i = 0 To drawing_list_count - 1
            ' A drawing already listed with the same name and file returns its existing index
            ' instead of adding a duplicate.
            If drawing_list(i).filename = filename And drawing_list(i).drawing_name = drawing_name Then
                Return (i)
            End If
        Next

        ' Check whether the .bif|aif file exists
        Dim pathfile As String = td_path & my_draw & ".bif"
        ' The file is looked up in td_path under the filtered name my_draw, while the list stores
        ' the unfiltered drawing_name. The .aif file is tried only when no .bif exists.
        Dim vTestDirBif As String = Dir(pathfile, vbNormal)
        If vTestDirBif = "" Then
            pathfile = td_path & my_draw & ".aif"
            Dim vTestDirAif As String = Dir(pathfile, vbNormal)
            If vTestDirAif = "" Then
                debug_msg(0, "No .bif/.aif file found for " & drawing_name)
                missing_drawing_name = drawing_name
                ' The dialog appears only when ignore_missing_drawings is false, and the drawing
                ' is added to the list either way.
                If ignore_missing_drawings = False Then
                    NoBIFFORM.DefInstance.ShowDialog()
                End If
                pathfile = ""
            End If
        End If
        On Error GoTo 0
        ' The array keeps one spare slot past drawing_list_count. With 3 entries the upper bound
        ' becomes 4 and the new entry goes in slot 3.
        ReDim Preserve drawing_list(drawing_list_count + 1)

        drawing_list(drawing_list_count).drawing_name = drawing_name
        drawing_list(drawing_list_count).filename = filename
        drawing_list(drawing_list_count).pathname = pathfile

        add_drawing_check = drawing_list_count
        drawing_list_count = drawing_list_count + 1
        Exit Function

    End Function


    ''' <summary>
    ''' Each xmultiplot becomes a saved window holding one photo for each entry in its slice of
    ''' xmp_window_list, given by windows.offset and windows.count.
    ''' </summary>
    Sub build_photos()

        Dim i As Integer
        Dim lay_link As Integer
        Dim ext As Cad.DblExtent
        Dim xml As Boolean
        Dim scale As Double
        Dim corner As Cad.Vector
        Dim photo_scale As Cad.Vector
        Dim source_fixed_name As String = ""
        Dim rotn As Double

        For i = 0 To xmultiplot_list_count - 1

            debug_msg(1, "Creating Photo Window " & xmultiplot_list(i).xmultiplot_name)

            Dim s As Integer
            ' Create a new window 
            Cad.CreateWnd()

            Cad.WindowArrange(Arrange.Cascade)

            Cad.SetUnits("mm", 2)

            Dim Qu As Dravarel.MGDS.Quality
            ' Save new window 
            Dim pathWm As String = w_alias_dir & xmultiplot_list(i).xmultiplot_name & ".WND"
            Cad.SaveView()
            ' On Classic the view is saved to <alias dir>\<name>.WND; otherwise the window is
            ' named in the project.
            If mgds_sys = Sys.CadMulti Then
                Cad.SaveAs(pathWm)
            Else
                Cad.NameSetWnd(xmultiplot_list(i).xmultiplot_name)
            End If

            For s = 0 To xmultiplot_list(i).windows.count - 1
                Dim t As Integer = s + xmultiplot_list(i).windows.offset

                ' Do the necessary coordinate scaling - not required
                Qu = Dravarel.MGDS.Quality.DetailMask
                corner.x = 0.0
                corner.y = 0.0
                corner.x = 0.0
                photo_scale.x = 0.0
                photo_scale.y = 0.0
                photo_scale.x = 0.0
                scale = 0.0
                ' The two rotation components are passed to atan2 as (rotation(1), rotation(0)). A
                ' photo with a source window takes its angle from source_rotation instead.
                rotn = atan2(xmp_window_list(t).rotation(1), xmp_window_list(t).rotation(0))

                Dim pathM As String

                Dim tt As Cad.DblExtent
                If xmp_window_list(t).source_window_name <> "" Then
                    ' source_fixed_name receives the source window's fixed name, which becomes the window
                    ' file on Classic or the window name the photo shows.
                    find_source_window(xmp_window_list(t).source_window_name, source_fixed_name, tt.x1, tt.y1, tt.x2, tt.y2, t)
                    rotn = atan2(xmp_window_list(t).source_rotation(1), xmp_window_list(t).source_rotation(0))

                    If mgds_sys = Sys.CadMulti Then
                        pathM = w_alias_dir & source_fixed_name & ".WND"
                    Else
                        pathM = source_fixed_name
                    End If
                Else
                    find_source_window(xmp_window_list(t).window_name, source_fixed_name, tt.x1, tt.y1, tt.x2, tt.y2, t)

                    If mgds_sys = Sys.CadMulti Then
                        pathM = w_alias_dir & source_fixed_name & ".WND"
                    Else
                        pathM = source_fixed_name
                    End If
                End If

                ext.x1 = xmp_window_list(t).extent.x1
                ext.y1 = xmp_window_list(t).extent.y1
                ext.x2 = xmp_window_list(t).extent.x2
                ext.y2 = xmp_window_list(t).extent.y2
                Cad.CreatePhotoLV(Qu, corner, photo_scale, scale, rotn, tt, pathM, ext)

            Next

            Cad.DrawExtent()

            Cad.SaveView()
            If (mgds_sys = Sys.CadMulti) Then
                Cad.CloseWindow(Save.RequestSave)
            Else
                Cad.CloseView()
            End If
        Next
    End Sub


    ''' <summary>
    ''' This makes one saved window per window_list entry. The phases of window i are
    ''' phase_list(offset to offset + count - 1), and each one links the layer of the drawing it
    ''' points at.
    ''' </summary>
    Sub build_windows()
        Dim i, j, k, s, lay_link, pen As Integer
        Dim incl_excl As String
        Dim stat As PhStat

        For i = 0 To window_list_count - 1

            debug_msg(1, "Creating Window " & window_list(i).fixed_name)

            ' Create a new window 
            Cad.CreateWnd()

            Cad.WindowArrange(Arrange.Cascade)

            Cad.SetUnits("mm", 2)

            Cad.SetAxesScale(1.0)

            ' Create the relevant phases 
            For j = 0 To window_list(i).phases.count - 1
                s = j + window_list(i).phases.offset
                lay_link = drawing_list(phase_list(s).drawing_index).layer
                If phase_list(s).modhue < 0 Then
                    ' Pens cycle through 1 to 30. With a negative modhue the phase position picks
                    ' the pen, so j = 31 gives pen 2, while a modhue of 45 gives pen 16.
                    pen = (j Mod 30) + 1
                Else
                    pen = (phase_list(s).modhue Mod 30) + 1
                End If

                debug_msg(2, "Linking layer " & Str(lay_link) & ", pen " & Str(pen))

                Cad.CreateLinkedLayer(lay_link, pen)

                If (mgds_sys = Sys.CadMulti) Then
                    Cad.OwnLayer(lay_link)
                End If
                ' This selects phase j + 1, the 1-based position matching this loop index, before
                ' its status, styles, pen and filter are set.
                If (Not Cad.CurPhaseNum(j + 1)) Then
                    conversation_error()
                End If

                ' A phase_visibility of 0 hides the phase whatever its drawing_status.
                If phase_list(s).phase_visibility = 0 Then
                    stat = PhStat.Invisible
                Else
                    stat = phase_list(s).drawing_status
                End If
                Cad.CurPhaseStatus(stat)

                If phase_list(s).forced_linestyle <> "<none>" Then
                    Try
                        Cad.CurPhaseLStyle(phase_list(s).forced_linestyle)
                    Catch exc As Exception
                        debug_msg(1, "Style override " & phase_list(s).forced_linestyle & ", not available in project")
                    End Try
                End If
                If phase_list(s).forced_charstyle <> "<none>" Then
                    Try
                        Cad.CurPhaseCStyle(phase_list(s).forced_charstyle)
                    Catch exc As Exception
                        debug_msg(1, "Style override " & phase_list(s).forced_charstyle & ", not available in project")
                    End Try
                End If

                ' A forced_pen of -1 keeps the pen chosen above.
                If phase_list(s).forced_pen <> -1 Then
                    Cad.CurPhasePen(phase_list(s).forced_pen)
                End If


                incl_excl = ""

                ' Exclusions come first, each as "NOT <wildcard>", then the inclusions, one per
                ' CRLF-terminated line. With neither, an empty filter string is passed.
                For k = phase_list(s).exclusions.offset To phase_list(s).exclusions.offset + phase_list(s).exclusions.count - 1
                    incl_excl = incl_excl & "NOT " & exclusion_list(k).wildcard & vbCrLf
                Next

                For k = phase_list(s).inclusions.offset To phase_list(s).inclusions.offset + phase_list(s).inclusions.count - 1
                    incl_excl = incl_excl & inclusion_list(k).wildcard & vbCrLf
                Next

                Cad.CurPhaseInc(incl_excl)

            Next

            ' y2 is passed before y1, so the area runs from the (x1, y2) corner to the (x2, y1)
            ' corner.
            Cad.ZoomArea(window_list(i).extent.x1, window_list(i).extent.y2, window_list(i).extent.x2, window_list(i).extent.y1, 0)

            Dim pathW As String = w_alias_dir & window_list(i).fixed_name & ".WND"
            ' Save/name the new window 
            Cad.SaveView()
            If (mgds_sys = Sys.CadMulti) Then
                Cad.SaveAs(pathW)
                Cad.CloseWindow(Save.RequestSave)
            Else
                Try
                    Cad.NameSetWnd(window_list(i).fixed_name)
                    Cad.CloseView()
                Catch ex As Dravarel.MGDS.ApiException
                    ' A duplicate window name leaves the window open, so it is closed with save
                    ' instead. Any other ApiException is caught and ignored here.
                    If ex.ErrorOccurred(AppErrorType.MGDS, AppError.InvalidWndName) Then
                        Cad.CloseWindow(Save.RequestSave)
                    End If
                End Try
            End If


        Next

    End Sub
    ''' <summary>
    ''' This sets layer and replace_drawing for drawings already in the project, so import_drawings
    ''' replaces or merges them instead of creating a new layer. A failed layer scan aborts the
    ''' transfer.
    ''' </summary>
    Sub check_for_clashes()
        Dim i As Integer
        Dim lay_link As Integer
        Dim this_layer As String = ""
        Dim old_layer As String = ""
        Dim lay_attribs As String
        Dim c As New Dravarel.MGDS.Conversation

        Try
            If mgds_sys = Sys.CadSingle Then
                c.Start(mgds_sessionId(0), 30000)
                For i = 0 To drawing_list_count - 1
                If Cad.LayerScanStart("*", old_layer, lay_link) Then
                    Do
                        If old_layer = drawing_list(i).drawing_name Then
                            If Cad.ObjectScanLayer(lay_link, "", "**", ScanMode.Entire, New Cad.Vector(0.0, 0.0, 0.0), New Cad.Vector(0.0, 0.0, 0.0)) Then
                                ' there is an object with this layer name and the right type
                                Try
                                    ' If the layer's object has no L*DF attribute, the
                                    ' ApiException is swallowed and the layer is not treated as a
                                    ' clash. Only layers carrying L*DF, which import_drawings
                                    ' writes, are offered for replace or merge.
                                    Cad.GetAttVal("L*DF", this_layer)
                                    debug_msg(1, "Drawing " & drawing_list(i).drawing_name & " found in layer " & lay_link & " in project " & project_file)
                                    ' When clashing_ask_again is false, the dialog is skipped and
                                    ' the last answer in clashing_replace_layer is reused for this
                                    ' clash.
                                    If clashing_ask_again Then
                                        clashing_drawing_name = drawing_list(i).drawing_name
                                        clashing_fgb_name = drawing_list(i).filename
                                        ReplaceForm.DefInstance.ShowDialog()
                                    End If
                                    drawing_list(i).layer = lay_link
                                    drawing_list(i).replace_drawing = clashing_replace_layer
                                Catch e As Dravarel.MGDS.ApiException
                                End Try
                            End If
                            Exit Do
                        End If
                    Loop While Cad.LayerNext(old_layer, lay_link)
                End If
                Next
            Else
                CF.Initialise()
                For i = 0 To drawing_list_count - 1
                    this_layer = Left$(drawing_list(i).filename, 132)
                    lay_link = CF.FindFirstPrjLayer(project_file, drawing_list(i).drawing_name, "*DF", Nothing)
                    ' The loop body always ends in Exit Do, so only the first layer
                    ' FindFirstPrjLayer returns is used for each drawing.
                    Do While lay_link > 0
                        debug_msg(1, "Drawing " & drawing_list(i).drawing_name & " found in layer " & lay_link & " in project " & project_file)
                        If clashing_ask_again Then
                            clashing_drawing_name = drawing_list(i).drawing_name
                            clashing_fgb_name = drawing_list(i).filename
                            ReplaceForm.DefInstance.ShowDialog()
                        End If
                        drawing_list(i).layer = lay_link
                        drawing_list(i).replace_drawing = clashing_replace_layer
                        Exit Do
                    Loop
                Next
                CF.Shutdown()
            End If
        Catch e As Dravarel.MGDS.ApiException
            debug_msg(0, "Unable to initiate layer scan of project")
            transfer_abort("Unable to initiate layer scan of project")
        Finally
            c.Stop()
        End Try

    End Sub
    ''' <summary>
    ''' The loop does not stop at a match, so the last matching entry wins. With no match, the ByRef
    ''' outputs keep the caller's values, including source_fixed_name from the previous photo.
    ''' </summary>
    Sub find_source_window(ByRef window As String, ByRef fixed_name As String, ByRef xl As Double, ByRef yl As Double, ByRef xh As Double, ByRef yh As Double, ByVal t As Integer)
        Dim i As Integer
        For i = 0 To window_list_count - 1
            If window_list(i).window_name = window Then
                fixed_name = window_list(i).fixed_name
                If xmp_window_list(t).source_window_name = "" Then
                    xl = window_list(i).extent.x1
                    yl = window_list(i).extent.y1
                    xh = window_list(i).extent.x2
                    yh = window_list(i).extent.y2
                Else
                    xl = xmp_window_list(t).source_extent.x1
                    yl = xmp_window_list(t).source_extent.y1
                    xh = xmp_window_list(t).source_extent.x2
                    yh = xmp_window_list(t).source_extent.y2
                End If
            End If
        Next
    End Sub
    Sub select_import_alias(ByRef project_file As String)
        Dim list_type, chk_list_type As Integer
        Dim project_link As Integer
        Dim window_alias_path As Boolean = False
        Dim abs_path As String = ""

        debug_msg(1, "Selected project is " & project_file)

        ' select the database to introspect
        project_link = CF.DBOpen(project_file)
        If project_link = -1 Then
            transfer_abort("Error opening database")
        End If

        ' list the available Melrivio Aliases
        With AliasForm.DefInstance
            .alias_list.Items.Clear()
            .alias_list.Text = ""

            list_type = CF.QAliasOpen(project_link, True, "*", Dravarel.MGDS.AliasName.Window)
            If CF.QAliasHasCurrentRecord(list_type) Then
                Do
                    CF.QAliasGetName(list_type, aliasName)
                    CF.DBAliasDeref(project_link, aliasName, Dravarel.MGDS.AliasName.Window, window_alias_path, abs_path)
                    .alias_list.Items.Add(aliasName)
                Loop While CF.QAliasMoveNext(list_type)
            End If
            .alias_list.SelectedIndex = 0
            .Text = "Window Alias Names"
            .Frame1.Text = "Select an alias to import Windows into"
            .Enabled = True
            .ShowDialog()
        End With

        ' The selected alias comes back through the shared aliasName. The listing loop also writes
        ' aliasName, so it holds the last listed name unless the dialog changes it.
        w_alias_name = aliasName
        CF.DBAliasDeref(project_link, w_alias_name, Dravarel.MGDS.AliasName.Window, window_alias_path, abs_path)
        CF.DBMakeAbsolute(project_link, abs_path, w_alias_dir)
        ' The trailing backslash lets window names be appended directly, as in w_alias_dir & name
        ' & ".WND".
        w_alias_dir = w_alias_dir & "\"

        CF.QAliasClose(list_type)
        debug_msg(1, "Selected Window alias is " & w_alias_name)
        debug_msg(1, "Alias physical location is " & w_alias_dir)

        With AliasForm.DefInstance
            '--list layer aliases
            .alias_list.Items.Clear()
            .alias_list.Text = ""
            aliasName = ""

            list_type = CF.QAliasOpen(project_link, True, "*", Dravarel.MGDS.AliasName.Layer)
            If CF.QAliasHasCurrentRecord(list_type) Then
                Do
                    CF.QAliasGetName(list_type, aliasName)
                    CF.DBAliasDeref(project_link, aliasName, Dravarel.MGDS.AliasName.Layer, window_alias_path, abs_path)
                    .alias_list.Items.Add(aliasName)
                Loop While CF.QAliasMoveNext(list_type)
            End If
            ' close the Melrivio Alias list
            CF.QAliasClose(list_type)
            ' close the database
            CF.DBClose(project_link)

            .alias_list.SelectedIndex = 0
            .Text = "Layer Alias Names"
            .Frame1.Text = "Select an alias to import layers into"
            .Enabled = True
            .ShowDialog()
        End With
        l_alias_name = aliasName
        debug_msg(2, "Selected layer alias is " & l_alias_name)
    End Sub
    ''' <summary>
    ''' For a full TDF transfer, this reads and expands the TDF and resolves clashes, then imports
    ''' drawings and builds windows and photos within one conversation.
    ''' </summary>
    Sub Import_Data()
        Dim bif_name, tdf_name, filename As String
        Dim l_dir As String
        clashing_ask_again = True

        ' on every new transfer attempt the first clash defaults to ask again

        ' get the next available file pointer from VB to use to write the
        ' transfer log file with
        logfile = FreeFile()

        ' select the files to transfer
        With StatusForm.DefInstance
            .SelectTDF.DefaultExt = "tdf"
            .SelectTDF.CheckPathExists = True
            .SelectTDF.CheckFileExists = True
            .SelectTDF.FileName = ""
            .SelectTDF.Title = "Select Transfer Definition File"
            .SelectTDF.Filter = "Transfer Definition Files (*.tdf)|*.tdf"
            .SelectTDF.FilterIndex = 1
            .SelectTDF.ShowDialog()
        End With

        tdf_name = StatusForm.DefInstance.SelectTDF.FileName
        If tdf_name <> "" Then
            ' tdf_name keeps only the part after the last backslash. td_path below keeps the
            ' folder with its trailing backslash, which add_drawing_check puts before drawing file
            ' names.
            tdf_name = Mid(tdf_name, InStrRev(Replace(tdf_name, "/", "\"), "\") + 1)
            td_path = StatusForm.DefInstance.SelectTDF.FileName
            If td_path <> "" Then
                td_path = Mid(td_path, 1, InStrRev(Replace(td_path, "/", "\"), "\"))

                ' The log file sits beside the TDF and is named up to the TDF's first dot, so
                ' "C:\jobs\site.tdf" gives "C:\jobs\site.log".
                FileOpen(logfile, td_path & Left(tdf_name, InStr(tdf_name, ".") - 1) & ".log", OpenMode.Output)
                logfile_open = 1
                debug_msg(1, "Selected transfer definition file " & td_path & tdf_name)

                If mgds_sys = Sys.CadMulti Then
                    ' if classic then ask which alias to import in to
                    select_import_alias(project_file)
                Else
                    ' set classic window and layer aliases to zero length strings
                    w_alias_name = Nothing
                    l_alias_name = Nothing
                End If

                ' open the transfer definition file and process
                filename = td_path & tdf_name
                read_tdf(filename)

                process_tdf()

                ' call the check_for_clashes routine which will
                ' search all the currently open subcontexts for any
                ' imported drawings which have the same FGB/layer name
                ' that are being imported. if a clash is found then
                ' Transfer the user the option to replace existing
                ' layer contents or to merge the data
                check_for_clashes()

                Dim c As New Dravarel.MGDS.Conversation
                ' at this point, we are clear to transfer the GDS 
                ' edit is turned on and the windows and photos are
                ' then created under the new ink space conventions

                Try
                    c.Start(mgds_sessionId(0), 30000)
                    check_for_style_table()

                    Cad.ScreenUpdateMode(ScreenUpdate.Bulk)

                    import_drawings()

                    ' build_windows must run after import_drawings, because each phase links
                    ' drawing_list(...).layer, which is 0 for a new drawing until import_drawings
                    ' creates its layer and stores the link.
                    build_windows()
                    build_photos()

                    ' This restores the axes scale that import_drawings read into userScale, since
                    ' build_windows set every new window to 1.0.
                    Cad.SetAxesScale(userScale)
                Catch e As Dravarel.MGDS.ApiException
                    MsgBox("Conversation error, aborting.", MsgBoxStyle.Exclamation, "GDS Transfer")
                    transfer_abort("Conversation error, aborting.")
                Finally
                    c.Stop()
                End Try

                ' close the log file and end
                FileClose(logfile)
                transfer_end()
            End If
        Else
            debug_msg(1, "User pressed Cancel when asked to select a TDF - Exiting...")
            MsgBox("No transfer definition file selected", MsgBoxStyle.Exclamation, "GDS Transfer")
            transfer_abort("No transfer definition file selected")
            Exit Sub

        End If
    End Sub
    Sub import_drawings()
        Dim i, lay_link, j As Integer
        Dim soname, path As String
        Dim lo, li As Integer

        Dim link_name As String = ""

        ' tempWndStatus stops a second temporary window being made while one is open. It is
        ' cleared once that window is closed or deleted at the end.
        If Not tempWndStatus Then
            debug_msg(2, "Creating temporary window")
            ' create a temporary window cad cannot create
            ' drawings in a non existant window 
            Cad.CreateWnd()
            tempWndStatus = True
        End If

        ' Read the temp window's name (used to delete it later).
        Cad.GetSetWndName(link_name)

        ' ensure that the temporary window is in the correct format
        Cad.WindowArrange(Arrange.Cascade)

        Cad.SetUnits("mm", 2)


        ' The current axes scale is captured into userScale here so Import_Data can restore it
        ' after build_windows.
        Cad.GetSetAxesScale(userScale)

        ' Create the requisite layers
        For j = 0 To drawing_list_count - 1

            If drawing_list(j).layer > 0 Then
                If drawing_list(j).replace_drawing Then
                    debug_msg(1, "Replacing drawing " & drawing_list(j).drawing_name)
                Else
                    debug_msg(1, "Merging drawing " & drawing_list(j).drawing_name)
                End If
                lay_link = drawing_list(j).layer
                'Added for threaded layer Melrivio structures
                Cad.CreateLinkedLayer(lay_link, 1)
                ' Use the next available phase if the link name coincides

                li = 1
                If Not Cad.CurPhaseNum(li) Then
                    conversation_error()
                End If

                ' Phases are tried from 1 upward until one links to lay_link. Once the number
                ' passes the last phase, CurPhaseNum fails and conversation_error is called.
                Do While Cad.GetCurPhaseLink <> lay_link
                    li = li + 1
                    If Not Cad.CurPhaseNum(li) Then
                        conversation_error()
                    End If
                Loop
                If mgds_sys = Sys.CadMulti Then
                    Try
                        ' Attempt to gain ownership to the layer.
                        Cad.OwnLayer(lay_link)
                    Catch e As Dravarel.MGDS.ApiException
                        debug_msg(0, "Unable to gain ownership to layer " & lay_link)
                        transfer_abort("Unable to gain ownership to layer " & lay_link)
                    End Try
                End If

                ' Set the layer phase to construction.
                Cad.CurPhaseStatus(PhStat.Editable)

                ' Open the BIF file.
                If drawing_list(j).pathname <> "" Then
                    If drawing_list(j).replace_drawing Then
                        ' True replaces the layer contents and False merges into them. A new layer
                        ' below always opens with True.
                        Cad.OpenBifInLayer(drawing_list(j).pathname, lay_link, True)
                    Else
                        Cad.OpenBifInLayer(drawing_list(j).pathname, lay_link, False)
                    End If
                End If
            Else
                debug_msg(1, "Importing drawing " & drawing_list(j).drawing_name)
                Cad.CreateLayer(drawing_list(j).drawing_name, l_alias_name)
                lay_link = Cad.GetSetLayLink()
                If drawing_list(j).pathname <> "" Then
                    Cad.OpenBifInLayer(drawing_list(j).pathname, lay_link, True)
                End If
                ' The link is stored so build_windows can link this layer into its phases.
                drawing_list(j).layer = lay_link
            End If

            ' Set the current layer.
            Cad.CurLayLink(lay_link)
            Cad.CurLayName(drawing_list(j).drawing_name)
            Cad.SetLayer(lay_link)

            ' Create the FGB attributes and set them in the .bif file

            soname = Left$(drawing_list(j).filename, 132)

            ' set the OS FGB file name
            Try
                ' The source file name, cut to its first 132 characters, is written to L*DF on
                ' object 1 of the layer, and check_for_clashes reads L*DF back. A failure here is
                ' ignored and the import carries on.
                Cad.CurObjLink(1)
                Cad.AttVal("L*DF", soname)
            Catch e As Dravarel.MGDS.ApiException
            End Try

            ' Add the CIF data for this drawing.
            If drawing_list(j).pathname <> "" Then
            path = Mid$(drawing_list(j).pathname, 1, Len(drawing_list(j).pathname) - 3) & "cif"

            read_CIF(path, lay_link)
            End If

            ' disown and remove the 
            If mgds_sys = Sys.CadMulti Then
                ' On Classic only, this releases the ownership taken with OwnLayer and removes the
                ' layer, both with save flags.
                Cad.DisownLayer(lay_link, Save.RequestSave)
                Cad.DeleteLayer(lay_link, Save.RequestSave)
            End If
        Next j
        debug_msg(1, "Deleting temporary window")
        ' remove the temporary window

        If mgds_sys = Sys.CadMulti Then
            Cad.CloseWindow(Save.RequestSave)
        Else
            ' Outside Classic, the temporary window is deleted by the name read into link_name
            ' above.
            Cad.DeleteWndName(link_name)
        End If

        tempWndStatus = False

    End Sub
    Sub process_tdf()
        Dim i As Integer, s As String, t As String, u As Integer

        For i = 0 To transfer_defn_cnt - 1
            Select Case transfer_defns(i).entity_type
                Case transfer_entity_t.window
                    debug_msg(1, "Reading window definition " & transfer_defns(i).entity_name)
                    read_wdf(transfer_defns(i).entity_name)
                Case transfer_entity_t.drawing
                    debug_msg(1, "Importing drawing " & transfer_defns(i).entity_name)
                    u = InStr(transfer_defns(i).entity_name, " ")
                    s = Trim$(Left$(transfer_defns(i).entity_name, u))
                    t = Trim$(Mid$(transfer_defns(i).entity_name, u))
                    status = add_drawing_check(s, t)
                Case transfer_entity_t.xmultiplot
                    debug_msg(1, "Importing xmultiplot " & transfer_defns(i).entity_name)
                    read_xmp(transfer_defns(i).entity_name)
                Case Else
                    debug_msg(1, "Bad transfer entity_type " & Str(transfer_defns(i).entity_type))
                    MsgBox("Internal error - bad transfer entity type", MsgBoxStyle.Exclamation, "GDS transfer")
                    transfer_abort("Internal error - bad transfer entity type")
            End Select
        Next
    End Sub
    Sub read_tdf(ByRef filename As String)
        Dim str_ As String
        Dim val_, fd As Integer
        Dim entity_type As Integer

        ' reset structures
        ReDim window_list(0)
        window_list_count = 0
        ReDim xmp_window_list(0)
        xmp_window_list_count = 0

        xmultiplot_list_count = 0
        phase_list_count = 0
        ReDim drawing_list(0)
        drawing_list_count = 0

        ReDim transfer_defns(0)
        transfer_defn_cnt = 0
        debug_msg(1, "Processing tdf file " & filename)

        fd = FreeFile()
        FileOpen(fd, filename, OpenMode.Input, , , 80)


        While Not EOF(fd)
            str_ = LineInput(fd)
            If str_ <> "" Then
                ' Record read Ok

                ' determine type of tdf record 

                debug_msg(2, str_)
                ' The record type is matched case-insensitively as a prefix, so "Window", "WINDOW"
                ' and "windows" all count as window records.
                If InStr(LCase(str_), "window") = 1 Then
                    entity_type = transfer_entity_t.window
                ElseIf InStr(LCase(str_), "drawing") = 1 Then
                    entity_type = transfer_entity_t.drawing
                ElseIf InStr(LCase(str_), "xmultiplot") = 1 Then
                    entity_type = transfer_entity_t.xmultiplot
                Else
                    debug_msg(1, "Unknown tdf record type skipped: " & str_)
                    transfer_abort("Unknown tdf record type skipped: " & str_)
                End If

                ' find first occurence of space this marks the end of the record type 

                val_ = InStr(str_, " ")

                ' A space at position 1, or no space at all, makes the record ill-formed. The name
                ' is the trimmed text after the first space, so "drawing PLAN1 plan1.fgb" stores
                ' "PLAN1 plan1.fgb".
                If val_ > 1 Then
                    ' SInce we found a space in string Then
                    ' enlargen an array of transfer definitions And add the record *)
                    ReDim Preserve transfer_defns(transfer_defn_cnt + 1)
                    transfer_defns(transfer_defn_cnt).entity_type = entity_type
                    transfer_defns(transfer_defn_cnt).entity_name = Trim$(Mid$(str_, val_))
                    ' end otherwise read Is a window Or a drawing item so keep name together *)

                    ' parse a xmultiplot of unwanted material (comments after the xmultiplot name) *)
                    If entity_type = transfer_entity_t.xmultiplot Then
                        ' Only the first word of an xmultiplot name is kept, so "XP1 north
                        ' elevation" becomes "XP1".
                        val_ = InStr(transfer_defns(transfer_defn_cnt).entity_name, " ") ' has the xmultiplot got comments afterwards
                        If val_ = 0 Then val_ = Len(transfer_defns(transfer_defn_cnt).entity_name)
                        transfer_defns(transfer_defn_cnt).entity_name = Trim$(Left$(transfer_defns(transfer_defn_cnt).entity_name, val_))
                    End If

                    transfer_defn_cnt = transfer_defn_cnt + 1
                    debug_msg(2, "Added entity " & str_ & " to tdf structure")
                Else
                    debug_msg(1, "Illformed tdf record skipped: " & str_)
                    transfer_abort("Illformed tdf record skipped: " & str_)
                End If
            End If
        End While


        FileClose(fd)
        debug_msg(2, "Read " & Str(transfer_defn_cnt) & " transfer definition records")

    End Sub
    ''' <summary>
    ''' This reads the companion CIF file line by line to build assemblies and text attributes in
    ''' the given layer. A missing file is logged and the import continues.
    ''' </summary>
    Sub read_CIF(ByVal sInFile As String, ByVal layLink As Integer)

        'Fundamental CIF tags being used here
        'I
        'U
        'Y
        ' Descriptive CIF tags being used here
        '200 Lines
        '210 Circles
        '212 Text
        '214 Ellipses
        '216 Hexagons
        '220 Points

        Try
            Dim sr As System.IO.StreamReader = System.IO.File.OpenText(sInFile)
            Dim l As String = ""
            Dim element As String = ""
            Dim refID() As Integer = {0}

            Dim childcount As Int32 = 0
            Dim val_ As Int32 = 0

            Dim rs As String = ""
            Dim rep As String = ""
            Dim part As String = ""

            Dim ps As String = ""
            Dim pn As Int32 = 0

            Dim stxt As String = ""
            Dim xss As String = ""
            Dim layPath As String = ""
            Dim layType As String = ""
            Dim p As String = ""

            debug_msg(1, "Creating Assemblies from " & sInFile)

            ' Ensure the FindMember() func. will only perform a scan once.
            cifScan = False

            ' highest_ref_id is a global variable that stores the highest ref id
            highest_ref_id = 0
            ' memberLink restarts with slot 0 only, and FindMember grows it to the highest
            ' reference id it finds.
            ReDim memberLink(highest_ref_id)

            Do While sr.Peek() >= 0
                l = sr.ReadLine()

                ' The line after a 410 record names the assembly. The line after that is read and
                ' not used.
                If InStr(l, "410") = 1 Then
                    'Load assemblies
                    element = LTrim(sr.ReadLine)
                    'The formatting of the file names is important good test ships have been done with them in mind.
                    'Reset cursor details
                    Cad.CreateAssembly(element, Nothing)
                    ' assemblyOrigin stays set until the assembly's hook has been placed, which
                    ' lets FindMember capture a member's hook into refObj.
                    assemblyOrigin = True
                    debug_msg(2, "Assembly " & element & " created at 0,0")
                    'Find the layer link of the current element being used
                    Cad.LayerPathFromLink(Cad.GetCurLayLink, layPath)
                    assemblyLink = Cad.LayerLinkFromPath(layPath)
                    'Cursor is now after name of assembly so:
                    'Line 2 contains broadly speaking the margin that should be set aside
                    l = sr.ReadLine
                ElseIf InStr(l, "#MEMBER") = 4 Or InStr(l, "#REP") = 4 Then
                    ' Member and reference lines carry their tag at column 4. The text after the
                    ' first space following '#' is the reference id, so "   #MEMBER 17" gives 17.
                    childcount = childcount + 1
                    'Allocates memory for the size of the array
                    ReDim refID(childcount)
                    'Where an alias is located
                    val_ = InStr(l, "#")
                    val_ = InStr(val_ + 1, l, " ")

                    rep = LTrim(Mid(l, val_))
                    ' rep is converted to Int32 on assignment. Non-numeric text raises an
                    ' exception that only the FileNotFoundException handler below does not catch,
                    ' so it leaves read_CIF.
                    refID(childcount) = rep
                    'memID is the Global Primary Key
                    FindMember(refID(childcount), childcount)

                Else
                    ' This runs on the first ordinary line after a 410 record's members. If the
                    ' current object is a plain object on an assembly layer, the assembly object
                    ' is reselected, reset and given refObj as its hook, then the flag is cleared,
                    ' so this happens once per assembly.
                    If assemblyOrigin Then
                        Cad.GetCurLayType(layType)
                        Cad.GetCurObjType(p)
                        'stops a 410 tag taking up a point 000, 210 and 212 tag
                        If layType = "Assembly" And p = "Plain" Then
                            'Cad.CheckType selects a link// new lay link type
                            Cad.CurLayLink(Cad.GetLayerOfParent(Cad.LayerLinkFromPath(layPath), objALink))
                            Cad.CurObject(Cad.GetLayerOfParent(Cad.LayerLinkFromPath(layPath), objALink), objALink)
                            Cad.ResetObject()
                            Cad.CurObjHook(refObj)
                            assemblyOrigin = False
                        End If
                    End If

                    ' rs is everything after the second "0" in the line, counting any "0" in the
                    ' tag itself. For example, "2100Length" gives "Length".
                    If InStr(1, l, "210") = 1 Then
                        val_ = InStr(l, "0")
                        val_ = InStr(val_ + 1, l, "0")
                        rs = RTrim(Mid(l, val_ + 1))
                        Try
                            Cad.GetXMLAttrstyle(xss, rs)
                        Catch e As Dravarel.MGDS.ApiException
                            ' A missing R<rs> style is created as an integer attribute that takes
                            ' one value between 1 and 5000. The trimmed text of the following line
                            ' becomes its value.
                            Cad.GetXMLDoctype(p, "IntegerMnemonic")
                            xss = p & "<IntegerMnemonic Name='R" & rs & "' Prompt='Imported from CIF file' MaxNumList='1' Min='1' Max='5000' ShowThousands='false'/>"
                            Cad.SetXMLAttrstyle(xss)
                        End Try
                        Cad.GetCurLayType(layType)
                        Cad.GetCurObjType(p)
                        If layType = "Assembly" And p = "Plain" Then
                            Cad.CurLayLink(Cad.GetLayerOfParent(assemblyLink, objALink))
                            Cad.CurObject(Cad.GetLayerOfParent(assemblyLink, objALink), objALink)
                            Cad.ResetObject()
                        End If

                        l = LTrim(sr.ReadLine)
                        Cad.AttVal("R" & rs, l)
                    ElseIf InStr(1, l, "212") = 1 Then
                        ' The tag holds no "0", so the name follows the first "0" after it.
                        val_ = Len("212")
                        val_ = InStr(val_ + 1, l, "0")
                        rs = RTrim(Mid(l, val_ + 1))
                        Try
                            Cad.GetXMLAttrstyle(xss, rs)
                        Catch e As Dravarel.MGDS.ApiException
                            Cad.Echo(e.Message)
                            ' A missing text style is created allowing up to 65535 lines.
                            Cad.GetXMLDoctype(p, "TextMnemonic")
                            xss = p & "<TextMnemonic Name='R" & rs & "' Prompt='Imported from CIF file' MaxLines='65535'/>"
                            Cad.SetXMLAttrstyle(xss)
                        End Try
                        ' enables just one line to be displayed
                        Cad.GetCurLayType(layType)
                        Cad.GetCurObjType(p)
                        If layType = "Assembly" And p = "Plain" Then
                            Cad.CurLayLink(Cad.GetLayerOfParent(Cad.LayerLinkFromPath(layPath), objALink))
                            Cad.CurObject(Cad.GetLayerOfParent(Cad.LayerLinkFromPath(layPath), objALink), objALink)
                            Cad.ResetObject()

                        End If
                        ' A 212 record starts a new text target. Later 220 lines append to
                        ' R<stxt>, and pn restarts the overflow numbering.
                        stxt = rs
                        pn = 0
                    ElseIf InStr(1, l, "214") = 1 Then
                        ' Ellipses not currently plotted.
                    ElseIf InStr(1, l, "216") = 1 Then
                        ' Hexagons not currently plotted.
                    ElseIf InStr(1, l, "220") = 1 Then
                        Try
                            Cad.GetAttVal("R" & stxt, l)

                            ps = Trim(sr.ReadLine())
                            l = l & vbCrLf & ps
                            ' Once the accumulated text reaches 800 characters, writing moves to a
                            ' new attribute named after rs with "-pt" and a count. For example,
                            ' the first overflow of "Note" goes to "RNote-pt1", which starts with
                            ' only the newest line.
                            If Len(l) >= 800 Then
                                pn = pn + 1
                                stxt = rs & "-pt" & pn
                                ' load anotehr attribute to carry the text
                                Try
                                    Cad.GetXMLAttrstyle(xss, stxt)
                                Catch e As Dravarel.MGDS.ApiException
                                    Cad.Echo(e.Message)
                                    Cad.GetXMLDoctype(p, "TextMnemonic")
                                    xss = p & "<TextMnemonic Name='R" & stxt & "' Prompt='Imported from CIF file' MaxLines='65535'/>"
                                    Cad.SetXMLAttrstyle(xss)
                                End Try

                                l = ps
                            End If

                        Catch ex As Exception
                            ' If reading or extending the text fails, the next line of the file is
                            ' read and written on its own instead.
                            l = Trim(sr.ReadLine())
                        Finally
                            ' write text back to CAD
                            Cad.AttVal("R" & stxt, l)
                        End Try
                    End If
                End If
            Loop
            sr.Close()

        Catch nf As System.IO.FileNotFoundException
            debug_msg(1, "No associated CIF file - continuing")
        End Try
    End Sub
    ''' <summary>
    ''' The first call after cifScan is cleared scans the objects and indexes them by their
    ''' R*BIFReferenceID value, so memberLink(id) holds that object's layer and object link.
    ''' memberID must not exceed highest_ref_id, the highest id seen. Ids not seen keep zero links.
    ''' </summary>
    Sub FindMember(ByVal memberID As Int32, ByVal n As Int32)
        Dim refString As String = ""
        If cifScan = False Then
            If Cad.ObjectScan("E") Then
                Do
                    Try
                        Cad.GetAttVal("R*BIFReferenceID", refString)
                    Catch e As Dravarel.MGDS.ApiException
                        refString = ""
                    End Try
                    If refString <> "" Then
                        If CInt(refString) > highest_ref_id Then
                            ' Preserve keeps links already stored when a higher id enlarges the
                            ' array. For example, ids 3 then 9 give an upper bound of 9, and slot
                            ' 3 is kept.
                            ReDim Preserve memberLink(refString)
                            highest_ref_id = CInt(refString)
                        End If
                        ' the links are then put into memberLink(refString), indexed by the object's ref id
                        memberLink(refString).llink = Cad.GetCurLayLink
                        memberLink(refString).vlink = Cad.GetCurObjLink
                    End If
                Loop While Cad.ObjectNext()
                'Limits scan to one
                cifScan = True

            End If
        End If


        Cad.CurObject(memberLink(memberID).llink, memberLink(memberID).vlink)


        ' Every member read while assemblyOrigin is set overwrites refObj. The hook of the last
        ' member read before read_CIF places the assembly's hook is the one used.
        If assemblyOrigin Then
            ' If the assembly doesn't have a valid boml i.e re-imported from CIF 
            ' Then refObj will have been set at 0,0 else it will have been found
            Cad.GetCurObjHook(refObj)
        End If

        Cad.CurLayLink(assemblyLink)
        Cad.ObjectGet(memberLink(memberID).llink, memberLink(memberID).vlink, False)
    End Sub

    ''' <summary>
    ''' This imports one chosen BIF file with its own clash check, following the same steps
    ''' import_drawings uses for one drawing. Cancelling the file dialog returns before any CAD
    ''' work.
    ''' </summary>
    Sub open_BifFile()
        Dim c As Dravarel.MGDS.Conversation
        Dim list_type, chk_list_type, layLink As Int32
        Dim link_name As String = ""
        Dim bif_file_name As String = ""
        Dim fgb_name As String = ""
        Dim tdf_name As String
        Dim canvasStatus As Boolean

        clashing_ask_again = True
        ' get the next available file pointer from VB to use to write the
        ' transfer log file with
        logfile = FreeFile()

        ' select the files to transfer
        With StatusForm.DefInstance
            .SelectTDF.DefaultExt = "bif"
            .SelectTDF.CheckPathExists = True
            .SelectTDF.CheckFileExists = True
            .SelectTDF.FileName = ""
            .SelectTDF.Title = "Select BIF file"
            .SelectTDF.Filter = "Classic GDS BIF file (*.bif)|*.bif"
            .SelectTDF.FilterIndex = 1
            If (.SelectTDF.ShowDialog() = Windows.Forms.DialogResult.Cancel) Then
                Exit Sub
            End If
        End With

        td_path = StatusForm.DefInstance.SelectTDF.FileName

        If (LCase(Mid(td_path, InStrRev(td_path, ".") + 1)) = "bif") Then
            bif_file_name = Mid(td_path, InStrRev(Replace(td_path, "/", "\"), "\") + 1)
            debug_msg(1, "Selected BIF file " & td_path)
        End If

        If mgds_sys <> Sys.CadMulti Then
            ' set classic window and layer aliases to zero length strings
            w_alias_name = Nothing
            l_alias_name = Nothing
        Else
            ' if classic then ask which alias to import in to
            select_import_alias(project_file)
        End If

        ReDim drawing_list(0)
        ' The drawing name is the file name up to its first dot, so "plan.v2.bif" gives "plan".
        drawing_list(0).drawing_name = Mid(bif_file_name, 1, InStr(bif_file_name, ".") - 1)
        drawing_list(0).pathname = td_path

        c = New Dravarel.MGDS.Conversation()

        Try
            c.Start(mgds_sessionId(0), 30000)

            If Not tempWndStatus Then
                debug_msg(2, "Creating temporary window")
                ' create a temporary window cad cannot create
                ' drawings in a non existant window 
                Cad.CreateWnd()
                tempWndStatus = True
            End If

            ' Read the temp window's name.
            Cad.GetSetWndName(link_name)


            ' ensure that the temporary window is in the correct format
            Cad.WindowArrange(Arrange.Cascade)

            If mgds_sys = Sys.CadSingle Then
                ' get the list of available existing layers prior to scan
                If Cad.LayerScanStart(drawing_list(0).drawing_name, fgb_name, layLink) Then
                    debug_msg(1, "Drawing " & drawing_list(0).drawing_name & " found in layer " & layLink & " in project " & project_file)
                    If clashing_ask_again Then
                        clashing_drawing_name = drawing_list(0).drawing_name
                        ReplaceForm.DefInstance.ShowDialog()
                    End If
                    drawing_list(0).layer = layLink
                    drawing_list(0).replace_drawing = clashing_replace_layer
                End If
            Else
                ' iterate through the project and print the names of the layers it contains
                CF.Initialise()
                layLink = CF.FindFirstPrjLayer(project_file, drawing_list(0).drawing_name, Nothing, Nothing)

                ' Every matching layer is visited here, so the last match becomes the target layer
                ' and the dialog can appear once per match.
                Do While layLink > 0
                    debug_msg(1, "Drawing " & drawing_list(0).drawing_name & " found in layer " & layLink & " in project " & project_file)
                    If clashing_ask_again Then
                        clashing_drawing_name = drawing_list(0).drawing_name
                        ReplaceForm.DefInstance.ShowDialog()
                    End If
                    drawing_list(0).layer = layLink
                    drawing_list(0).replace_drawing = clashing_replace_layer
                    layLink = CF.FindNextPrjLayer()
                Loop

                CF.Shutdown()
            End If

            If drawing_list(0).layer > 0 Then
                If drawing_list(0).replace_drawing Then
                    debug_msg(1, "Replacing drawing " & drawing_list(0).drawing_name)
                Else
                    debug_msg(1, "Merging drawing " & drawing_list(0).drawing_name)
                End If
                layLink = drawing_list(0).layer
                'Add for threaded layer GDS57 structures
                c.Start(mgds_sessionId(0), 30000)
                Cad.CreateLinkedLayer(layLink, 1)
                ' Use the next available phase if the link name coincides

                Dim phase_nc As Integer = 1
                If Not Cad.CurPhaseNum(phase_nc) Then
                    conversation_error()
                End If


                Do While Cad.GetCurPhaseLink <> layLink
                    phase_nc = phase_nc + 1

                    If Not Cad.CurPhaseNum(phase_nc) Then
                        conversation_error()
                    End If
                Loop

                If mgds_sys = Sys.CadMulti Then
                    Try
                        ' Attempt to gain ownership to the layer.
                        Cad.OwnLayer(layLink)
                    Catch e As Dravarel.MGDS.ApiException
                        debug_msg(0, "Unable to gain ownership to layer " & layLink)
                        transfer_abort("Unable to gain ownership to layer " & layLink)
                    End Try
                End If

                ' Set the layer phase to construction.
                Cad.CurPhaseStatus(PhStat.Editable)

                ' Open the BIF file.
                If drawing_list(0).pathname <> "" Then
                    If drawing_list(0).replace_drawing Then
                        Cad.OpenBifInLayer(drawing_list(0).pathname, layLink, True)
                    Else
                        Cad.OpenBifInLayer(drawing_list(0).pathname, layLink, False)
                    End If
                End If
            Else
                ' create a new layer for the BIF file to be imported to
                debug_msg(1, "Importing drawing " & drawing_list(0).drawing_name)
                Cad.CreateLayer(drawing_list(0).drawing_name, l_alias_name)
                layLink = Cad.GetSetLayLink()
                If drawing_list(0).pathname <> "" Then
                    Cad.OpenBifInLayer(drawing_list(0).pathname, layLink, True)
                End If
                drawing_list(0).layer = layLink
            End If

            ' Set the current layer.
            Cad.CurLayLink(layLink)
            Cad.CurLayName(drawing_list(0).drawing_name)
            Cad.SetLayer(layLink)
            ' Add the CIF data for this drawing.
            Dim sInFile As String = Mid$(drawing_list(0).pathname, 1, Len(drawing_list(0).pathname) - 3) & "cif"
            read_CIF(sInFile, layLink)


            ' disown and remove the 
            If mgds_sys = Sys.CadMulti Then
                Cad.DisownLayer(layLink, Save.RequestSave)
                Cad.DeleteLayer(layLink, Save.RequestSave)
            End If
            debug_msg(1, "Deleting temporary window")
            ' remove the temporary window

            If mgds_sys = Sys.CadMulti Then
                Cad.CloseWindow(Save.RequestSave)
            Else
                ' the window cannot be saved if there is another window in the project with the same name
                If Not clashing_replace_layer Then
                    Cad.NameSetWnd(drawing_list(0).drawing_name)
                End If
                Cad.CloseView()
            End If

            tempWndStatus = False

        Catch e As Dravarel.MGDS.ApiException
            MsgBox("Conversation error, aborting.", MsgBoxStyle.Exclamation, "GDS Transfer")
            debug_msg(1, e.Message)
            transfer_abort("Conversation error, aborting.")
        Finally
            c.Stop()
        End Try

        FileClose(logfile)
        transfer_end()
    End Sub
End Module

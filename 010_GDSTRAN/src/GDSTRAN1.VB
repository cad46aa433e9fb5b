Option Strict Off
Option Explicit On

Imports System.IO
Imports Dravarel.MGDS

Module GDSTRAN1

	Public Const pi As Double = 3.14159265359
	
	Public mgds_sys As Sys
	Public mgds_sessionId() As Integer
	Public For_Import As Boolean
	Public debug_level As Short
	Public status As Integer
	Public tempWndStatus As Boolean
	Public msgboxStatus As MsgBoxResult
	Public logfile As Short
	Public logfile_open As Short
	Public rv As Integer
	Public expandable As Integer
	Public openBif As Boolean = False
	
	' Variables pertinent to the current drawing
	Public fileCount, dirLen, strLen As Integer
    Public userScale As Double
    Public project_file, aliasName As String
    Public w_alias_dir, w_alias_name As String
    Public l_alias_dir, l_alias_name As String
	Public style_filename As String
	Public td_path, td_file As String
	
	Public transfer_defn_cnt, inclusion_list_count, exclusion_list_count As Integer
	Public phase_list_count, window_list_count As Integer
	Public xmp_window_list_count As Integer
	Public xmultiplot_list_count As Integer
	
	
	' GDSTDEF.C
	
	Public Declare Function GetPrivateProfileString Lib "kernel32"  Alias "GetPrivateProfileStringA"(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
	
    Structure transfer_definition_t
        Dim entity_type As Integer
        Dim entity_name As String
    End Structure
    Public transfer_defns() As transfer_definition_t

    Structure list_descriptor_t
        Dim count As Integer
        Dim offset As Integer
    End Structure


    Structure entry_record_t
        Dim wildcard As String ' (MAX_RECORD_SIZE=255)
    End Structure


    Public inclusion_list() As entry_record_t
    Public exclusion_list() As entry_record_t


    Structure phase_record_t
        Dim drawing_index As Integer
        Dim drawing_status As PhStat
        Dim phase_visibility As Integer
        Dim forced_linestyle As String ' (MAX_RECORD_SIZE=255)
        Dim forced_charstyle As String ' (MAX_RECORD_SIZE=255)
        Dim forced_pen As Integer
        Dim modhue As Integer
        Dim exclusions As list_descriptor_t
        Dim inclusions As list_descriptor_t
    End Structure

    Public phase_list() As phase_record_t

    Structure window_record_t
        Dim window_name As String ' (MAX_RECORD_SIZE=35)
        Dim fixed_name As String ' (MAX_RECORD_SIZE=33)
        Dim extent As Cad.DblExtent
        Dim phases As list_descriptor_t
    End Structure

    Public window_list() As window_record_t

    Structure xmultiplot_record_t
        Dim xmultiplot_name As String ' (MAX_RECORD_SIZE=35)
        Dim windows As list_descriptor_t
    End Structure

    Public xmultiplot_list() As xmultiplot_record_t

    Structure xmultiplot_window_t
        Dim window_name As String ' (MAX_RECORD_SIZE=35)
        Dim extent As Cad.DblExtent
        Dim scalef As Double
        Dim rotation() As Double
        Dim source_window_name As String ' (MAX_RECORD_SIZE=35)
        Dim source_extent As Cad.DblExtent
        Dim source_rotation() As Double
        Public Sub Initialize()
            ReDim rotation(2)
            ReDim source_rotation(2)
        End Sub
    End Structure


    Public xmp_window_list() As xmultiplot_window_t

    Public Function atan2(ByRef s As Double, ByRef c As Double) As Double
        Dim t_atan2 As Double
        If Math.Abs(c) < 1.0E-10 Then
            If s > 0 Then
                atan2 = -1.570796326795
            Else
                atan2 = 1.570796326795
            End If
        Else
            t_atan2 = Math.Atan(Math.Abs(s / c))
            If c < 0 Then
                If s < 0 Then
                    t_atan2 = t_atan2 - pi
                Else
                    t_atan2 = pi - t_atan2
                End If
            ElseIf s < 0 Then
                t_atan2 = -t_atan2
            End If
            t_atan2 = -t_atan2
            atan2 = t_atan2
        End If
    End Function


    Public Sub check_for_style_table()
        Dim errInfo As System.Exception
        Try
            'Check the style table name in the MAN file
            Cad.GetStyleMapName(style_filename)
            If Len(style_filename) > 0 Then
                msgboxStatus = MsgBox("You currently have the following style table loaded" & Chr(13) & style_filename & Chr(13) & "Do you wish to use this table?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "GDS Transfer")

                debug_msg(1, "Style file " & style_filename & " detected")

                If msgboxStatus = MsgBoxResult.Yes Then
                    Exit Sub
                End If

                Cad.UnloadStyleTable()

            Else
                debug_msg(1, "No style file loaded in MicroGDS")
                Cad.Prompt("Select Style Mapping Table or Cancel for None")
            End If

            'open the style file dialog
            GDSTRAN.StatusForm.DefInstance.SelectTDF.DefaultExt = "smt"
            GDSTRAN.StatusForm.DefInstance.SelectTDF.CheckPathExists = True
            GDSTRAN.StatusForm.DefInstance.SelectTDF.CheckFileExists = True
            GDSTRAN.StatusForm.DefInstance.SelectTDF.FileName = ""

            GDSTRAN.StatusForm.DefInstance.SelectTDF.Title = "Select Style Mapping Table"
            GDSTRAN.StatusForm.DefInstance.SelectTDF.Filter = "Style Mapping Tables (*.smt)|*.smt"
            GDSTRAN.StatusForm.DefInstance.SelectTDF.FilterIndex = 1
            GDSTRAN.StatusForm.DefInstance.SelectTDF.ShowDialog()

            style_filename = GDSTRAN.StatusForm.DefInstance.SelectTDF.FileName

            debug_msg(1, "Loading style file " & style_filename)

            Cad.LoadStyleTable(style_filename)
        Catch errInfo
            debug_msg(1, "Style file open dialog cancelled - no style file selected")
        End Try
    End Sub

    Public Sub conversation_error()

        debug_msg(0, "Error in conversation with MicroGDS - aborting....")

        MsgBox("Error in conversation with MicroGDS - aborting....", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "GDS Transfer")
        transfer_abort("Conversation error")
    End Sub

    Public Sub debug_msg(ByRef level As Integer, ByRef msg As String)
        Static _len As Integer
        If _len > 32000 Then
            GDSTRAN.StatusForm.DefInstance.StatusBox.Text = Mid(GDSTRAN.StatusForm.DefInstance.StatusBox.Text, 16000)
            _len = _len - 16000
        End If

        If debug_level >= level Then
            _len = _len + Len(msg) + 2
            GDSTRAN.StatusForm.DefInstance.StatusBox.SelectedText = msg & vbNewLine
            GDSTRAN.StatusForm.DefInstance.StatusBox.SelectionStart = 32767
            System.Console.WriteLine(CStr(level) & ", " & msg)
            GDSTRAN.StatusForm.DefInstance.Refresh()
        End If
        If logfile_open = 1 Then PrintLine((logfile), msg)

    End Sub

    Public Sub filter_name(ByRef fixed As String, ByRef buffer As String)
        Dim upper_buffer As String
        Dim i, c As Integer

        upper_buffer = UCase(buffer)

        'upper-case the name and replace each character that is not an ASCII letter or digit with _
        fixed = ""
        For i = 1 To Len(upper_buffer)
            c = Asc(Mid(upper_buffer, i, 1))
            If c >= 48 And c <= 57 Or c >= 65 And c <= 90 Or c >= 97 And c <= 122 Then
                fixed = fixed & Chr(c)
            Else
                fixed = fixed & "_"
            End If
        Next i
    End Sub

    Public Sub gdstran_Main()
        Dim e_msg As String

        'General
        Dim mdType As AttributeType
        Dim Length As Integer
        Dim Mnemonic As String
        Dim PatFil As Integer
        Dim MaxLen As Integer
        Dim DefData As String
        Dim DefAtts As String

        DefAtts = ""
        Mnemonic = ""
        DefData = ""

        GDSTRAN.StatusForm.DefInstance.Visible = True

        ReDim mgds_sessionId(1)
        rv = Dravarel.MGDS.Cad.GetSessionIDs(mgds_sessionId, 1)

        If rv = 0 Then

            e_msg = "MicroGDS isn't running, do you wish to start MicroGDS?"
            e_msg = e_msg & vbNewLine & "Click Yes to start MicroGDS or No to close this application."

            Select Case MsgBox(e_msg, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "GDS Transfer")

                Case MsgBoxResult.Yes
                    mgds_sessionId(0) = Dravarel.MGDS.Cad.StartMicroGDS(StartFileType.MAN, 30000)


                    If mgds_sessionId(0) = 0 Then
                        e_msg = "Unable to start MicroGDS, please investigate."
                        rv = MsgBox(e_msg, MsgBoxStyle.Critical, "GDS Transfer")
                        Exit Sub
                    End If

                Case MsgBoxResult.No
                    Exit Sub
            End Select

        End If

        Dim conv As Conversation
        conv = New Dravarel.MGDS.Conversation()
        Try
            conv.Start(mgds_sessionId(0), 30000)

            'Local
            Dim sys_type As Integer
            Dim status As Integer

            mgds_sys = Cad.GetSystemType(sys_type, status)

            'check system, is it Autolog, Microgds?
            Select Case mgds_sys

                Case Sys.CadMulti
                    Cad.GetSetData(project_file)

                Case Sys.CadSingle

                    If Not For_Import And Not openBif Then
                        debug_msg(1, "You have not selected a MicroGDS project, cannot export a MAN file to TDF.")
                        Exit Sub
                    End If

                    Cad.GetSetData(project_file)

                Case Sys.CadNoDocument 'No MicroGDS project

                    If Not For_Import And Not openBif Then
                        debug_msg(1, "You have not selected a MicroGDS project.")
                        Exit Sub
                    Else
                        Cad.CreateMANFile()
                        Cad.GetSetData(project_file)
                        Cad.WindowArrange(Arrange.Cascade)
                    End If
            End Select

            'Mnemonics L*DF should be checked/defined
            If For_Import = True And project_file = "" Then
                debug_msg(1, "You have not selected a MicroGDS project, Importing into MAN file")
                project_file = "an unsaved MAN file"
            End If

            Try
                Cad.GetMnemDefLV("L*DF", mdType, Length, PatFil, MaxLen, DefAtts, DefData)
            Catch ex As ApiException
                Mnemonic = "L*DF"
                mdType = AttributeType.Text
                Length = 1
                PatFil = 0
                MaxLen = 132
                DefAtts = "GDS Drawing/File Names"
                DefData = ""
                Cad.MnemDefLV(Mnemonic, mdType, Length, PatFil, MaxLen, DefAtts, DefData)
            End Try


        Catch ex As ApiException
            MsgBox("Conversation error, aborting.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "GDS Transfer")
            transfer_abort(ex.Message)

        Finally
            conv.Stop()
        End Try

        If For_Import Then
            debug_msg(1, "Initialised for import into " & project_file)
            GDSTRAN.StatusForm.DefInstance.Text = "GDS Transfer - Import"
            Call GDSTRAN.IMPORT.Import_Data()

        ElseIf openBif Then
            debug_msg(1, "Initialised for import into " & project_file)
            GDSTRAN.IMPORT.open_BifFile()
        Else
            debug_msg(1, "Initialised for export from project " & project_file)

            GDSTRAN.StatusForm.DefInstance.Text = "GDS Transfer - Export"
            GDSTRAN.EXPORT.export_data()
        End If

        debug_msg(1, "Transfer session completed")
    End Sub

    Public Sub transfer_abort(ByVal errMsg As String)
        MsgBox("Transfer session aborted" & vbNewLine & errMsg, MsgBoxStyle.OkOnly, "GDS Transfer")
        logfile_open = 0
        End
    End Sub

    Public Sub transfer_end()
        MsgBox("Transfer session completed. " & Now(), MsgBoxStyle.OkOnly, "GDS Transfer")
        logfile_open = 0
    End Sub
End Module

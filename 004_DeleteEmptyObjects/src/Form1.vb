' A Windows Forms tool that scans the current CAD drawing for objects that hold no primitives,
' lists them, lets the user trim that list, and then deletes what is left. Each handler that talks
' to the CAD API starts a Conversation, does its work and stops it in a Finally block. A scan
' fills lst_layers through ListLayers and lst_objects through ListObjects and BuildScanList, which
' store one ObjInfo per object. The delete handler later reads the layer and object links back
' from those ObjInfo items. The two cancel flags and the button enable states tie the steps
' together, so a scan has to come before any delete.
Option Strict Off
Option Explicit On
Imports System
Imports System.Windows.Forms
Imports Dravarel.MGDS
Public Class Form1
    ''' <summary>
    ''' Set by btn_cancelScan and checked once before ListObjects and once after each object inside
    ''' it; it is reset to False at the start and end of every scan.
    ''' </summary>
    Public CancelScanRequested As Boolean
    ''' <summary>
    ''' Set by btn_cancelDelete and checked after each object in the delete loop, so the object in
    ''' progress is always finished first.
    ''' </summary>
    Public CancelDelRequested As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The conversation is only opened to confirm the API is reachable. If Start throws, the
        ' button setup below is skipped and the designer's enable states stay.
        Dim cnv As Conversation = New Conversation
        Try
            cnv.Start()

            CancelScanRequested = False

            btn_clear.Enabled = False
            btn_scan.Enabled = True
            btn_cancelScan.Enabled = False
            btn_remLayer.Enabled = False
            btn_remItem.Enabled = False
            btn_deleteObjects.Enabled = False
            btn_cancelDelete.Enabled = False
            btn_exit.Enabled = True
        Catch ex As ApiException
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            If cnv.Started Then cnv.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' End stops the process at once without raising the form's closing events.
    ''' </summary>
    Private Sub btn_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_exit.Click
        End
    End Sub

    Private Sub lst_layers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_layers.Click
        btn_remLayer.Enabled = True
    End Sub

    Private Sub btn_clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_clear.Click
        ' Scan and Exit keep their current state; only buttons that need list content or a
        ' selection are disabled.
        lst_layers.Items.Clear()
        lst_objects.Items.Clear()

        btn_remItem.Enabled = False
        btn_deleteObjects.Enabled = False
        btn_remLayer.Enabled = False
        btn_clear.Enabled = False
    End Sub

    Private Sub btn_scan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_scan.Click
        If lst_objects.Items.Count > 0 Then
            lst_objects.Items.Clear()
        End If
        lst_layers.Items.Clear()
        Dim cnv As Conversation = New Conversation
        Try
            cnv.Start()

            CancelScanRequested = False

            btn_clear.Enabled = False
            btn_scan.Enabled = False
            btn_cancelScan.Enabled = True
            btn_remLayer.Enabled = False
            btn_remItem.Enabled = False
            btn_deleteObjects.Enabled = False
            btn_cancelDelete.Enabled = False
            btn_exit.Enabled = False

            ' ListLayers returns False only when no phase exists at all, so objects are not
            ' scanned then. The GoTo lands inside the Try, so Finally still runs.
            If Not ListLayers() Then GoTo here
            If CancelScanRequested Then GoTo here
            Call ListObjects()

here:
        Catch ex As ApiException
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            CancelScanRequested = False

            btn_deleteObjects.Enabled = False

            btn_clear.Enabled = True
            btn_scan.Enabled = True
            btn_cancelScan.Enabled = False
            btn_remLayer.Enabled = False
            btn_remItem.Enabled = False
            ' Delete is enabled here after being disabled above; the final state depends on the
            ' counts checked next. It stays enabled only if objects were found, and Clear stays
            ' enabled if either list has entries.
            btn_deleteObjects.Enabled = True
            btn_cancelDelete.Enabled = False
            btn_exit.Enabled = True

            If lst_objects.Items.Count = 0 Then
                btn_deleteObjects.Enabled = False
                If lst_layers.Items.Count = 0 Then
                    btn_clear.Enabled = False
                End If
            End If
            If cnv.Started Then
                ' The object edit filter set by ListObjects is reset before the conversation ends.
                Cad.SetEditObj("")
                cnv.Stop()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Makes phase 1, 2, 3 and so on current in turn until CurPhaseNum fails, adding each name.
    ''' With three phases, three names are added, the call for 4 fails and the result is True.
    ''' </summary>
    Private Function ListLayers() As Boolean
        Dim notFound As Boolean = False
        Dim intPhNum As Integer = 1
        Dim strPhName As String = ""

        ListLayers = True
        Do While Not notFound
            If Cad.CurPhaseNum(intPhNum) = False Then
                notFound = True
                If intPhNum = 1 Then
                    ListLayers = False
                End If
            Else
                Cad.GetCurPhaseName(strPhName)
                lst_layers.Items.Add(strPhName)
            End If
            intPhNum = intPhNum + 1
        Loop
    End Function

    ''' <summary>
    ''' Opens every line style, text and material for editing, so only the object filter limits what
    ''' ObjectScan returns. The caller ignores the returned value.
    ''' </summary>
    Private Function ListObjects() As Boolean
        Dim laylink As Integer
        Dim objFound As Boolean
        Dim objlink As Integer
        Dim objXMLstyle As String = ""
        Dim objname As String = ""
        Dim layName As String = ""
        Dim usePrimScan As Boolean = False

        Cad.SetEditLineStyle("ALL")
        Cad.SetEditText("ALL")
        Cad.SetEditMaterial("ALL")

        'See if Reference Primitives xml exists
        Try
            ' When the reference attribute style exists, the object filter itself selects objects
            ' whose PrimitiveCount is 0. When the lookup throws, every object is scanned and
            ' PrimScan tests each one.
            Cad.GetXMLAttrstyle(objXMLstyle, "RPrimitiveCount")
            Cad.SetEditObj("** (R.PrimitiveCount = 0)")
            usePrimScan = False
        Catch exp1 As ApiException
            Cad.SetEditObj("**")
            usePrimScan = True
        End Try

        objFound = Cad.ObjectScan("E")
        Do While objFound = True
            'Build the objects list
            objlink = Cad.GetCurObjLink()
            laylink = Cad.GetCurLayLink()
            Cad.GetCurLayName(layName)
            If usePrimScan Then
                ' In the fallback mode, an object is listed only when a primitive scan of it finds
                ' nothing.
                If Not Cad.PrimScan("E") Then
                    Cad.GetCurObjName(objname)
                    BuildScanList(laylink, layName, objlink, objname)
                End If
            Else
                Cad.GetCurObjName(objname)
                BuildScanList(laylink, layName, objlink, objname)
            End If
            ' ObjectNext moves through the edit objects and returns False after the last one,
            ' which ends the loop.
            objFound = Cad.ObjectNext()
            objlink = Cad.GetCurObjLink()
            If CancelScanRequested Then
                objFound = False
            End If
        Loop
    End Function

    ''' <summary>
    ''' Removes the selected layer and every listed object whose stored layer name matches it
    ''' exactly.
    ''' </summary>
    Private Sub btn_remLayer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_remLayer.Click
        If lst_layers.SelectedIndex = -1 Then
            btn_remLayer.Enabled = False
            Exit Sub
        End If

        Dim strLayName As String = lst_layers.SelectedItem.ToString
        Dim i As Integer
        Dim objLayName As String
        Dim cnt As Integer = lst_objects.Items.Count

        i = 0
        ' i is not advanced after a removal because later items shift down into slot i. For
        ' entries A, B, A with layer A, both A entries go, B stays, and the loop ends with cnt at
        ' 1.
        Do While i < cnt
            objLayName = DirectCast(lst_objects.Items(i), ObjInfo).layName

            If objLayName = strLayName Then
                lst_objects.Items.Remove(lst_objects.Items.Item(i))
                cnt = cnt - 1
            Else
                i = i + 1
            End If
        Loop
        lst_layers.Items.Remove(lst_layers.Items.Item(lst_layers.SelectedIndex))
        lst_layers.SelectedIndex = -1
        lst_layers.Refresh()
        lst_objects.Refresh()
    End Sub

    ''' <summary>
    ''' Both branches set the same DisplayMember, so the list shows FullName. A position of "R" in
    ''' the current object's mnemonics counts as True under Option Strict Off and marks the object
    ''' as holding attribute data.
    ''' </summary>
    Private Sub BuildScanList(ByVal layLink As Integer, ByVal layName As String, ByVal objLink As Integer, _
                              ByVal objName As String)
        Dim strMnemonic As String = ""

        Cad.GetMnemonics(strMnemonic)
        If InStr(1, strMnemonic, "R") Then
            lst_objects.DisplayMember = "FullName"
            lst_objects.Items.Add(New ObjInfo(layName, layLink, objName, objLink, True))
        Else
            lst_objects.DisplayMember = "FullName"
            lst_objects.Items.Add(New ObjInfo(layName, layLink, objName, objLink, False))
        End If
    End Sub

    Private Sub btn_cancelScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancelScan.Click
        CancelScanRequested = True
    End Sub

    Private Sub btn_remItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_remItem.Click
        If lst_objects.SelectedIndex = -1 Then
            Dim msg As String

            msg = "No object selected"
            MsgBox(msg, MsgBoxStyle.Information)
            Exit Sub
        End If
        lst_objects.Items.Remove(lst_objects.Items.Item(lst_objects.SelectedIndex))
        ' The remove button waits for a new selection, which SelectedIndexChanged re-enables.
        btn_remItem.Enabled = False
        If lst_objects.Items.Count = 0 Then
            btn_deleteObjects.Enabled = False
        End If
    End Sub

    Private Sub btn_deleteObjects_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_deleteObjects.Click
        Dim strLayName As String = ""
        Dim strObjName As String = ""
        Dim skipDelete As Boolean = True
        Dim scanList As Integer
        Dim CurLayLink As Integer
        Dim CurObjLink As Integer
        Dim msg As String
        Dim cnv As New Conversation

        Try
            cnv.Start()
            ' scanList stays 0 and item 0 is removed on every pass, so the list drains from the
            ' top until it is empty or cancelled.
            Cad.SelectObject()
            CancelDelRequested = False
            scanList = 0
            Do While lst_objects.Items.Count > 0
                skipDelete = False
                CurLayLink = DirectCast(lst_objects.Items(scanList), ObjInfo).layLink
                CurObjLink = DirectCast(lst_objects.Items(scanList), ObjInfo).objLink
                ' The stored links make the object current again, and its names are read back for
                ' the console trace and the prompt.
                Cad.CurObject(CurLayLink, CurObjLink)
                Cad.GetCurLayName(strLayName)
                Cad.GetCurObjName(strObjName)
                Console.WriteLine(strLayName & ", " & strObjName)
                If DirectCast(lst_objects.Items(scanList), ObjInfo).attrib Then
                    msg = "The object " & strObjName & vbLf
                    msg = msg & "has reference level attribute data." & vbLf
                    msg = msg & "Attribute data cannot be recovered, once deleted." & vbLf
                    msg = msg & "Are you sure you wish to delete it?"

                    Dim myYesNo As MsgBoxResult = MsgBox(msg, MsgBoxStyle.YesNo + MsgBoxStyle.Information)
                    ' Answering No keeps the object, but it is still dropped from the list below.
                    If myYesNo = MsgBoxResult.No Then
                        skipDelete = True
                    End If
                End If
                If Not skipDelete Then
                    ' Deletes whatever CurObject made current above.
                    Cad.DeleteObject(Cad.GetCurLayLink(), Cad.GetCurObjLink())
                End If
                lst_objects.Items.Remove(lst_objects.Items.Item(0))

                If CancelDelRequested Then
                    Exit Do
                End If
            Loop
            ' Delete is disabled even if a cancel left objects in the list, so another scan or
            ' selection change is needed. If an ApiException interrupts the loop, these resets are
            ' skipped and only the message appears.
            CancelDelRequested = False
            btn_clear.Enabled = True
            btn_scan.Enabled = True
            btn_cancelScan.Enabled = False
            btn_remLayer.Enabled = False
            btn_remItem.Enabled = False
            btn_deleteObjects.Enabled = False
            btn_cancelDelete.Enabled = False
            btn_exit.Enabled = True
        Catch ex As ApiException
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            If cnv.Started Then cnv.Stop()
        End Try
    End Sub

    Private Sub lst_objects_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_objects.SelectedIndexChanged
        btn_remItem.Enabled = True
    End Sub

    Private Sub lst_layers_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_layers.SelectedIndexChanged
        btn_remLayer.Enabled = True
    End Sub

    Private Sub btn_cancelDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_cancelDelete.Click
        CancelDelRequested = True
    End Sub
End Class

''' <summary>
''' Holds what the scan captured for one object: layer and object names, their link numbers, and
''' whether reference attribute data was present.
''' </summary>
Public Class ObjInfo
    Dim LayerLink As Integer
    Dim ObjectLink As Integer
    Dim LayerName As String
    Dim ObjectName As String
    Dim Attribute As Boolean

    Public Sub New(ByVal _layerName As String, ByVal _layerLink As Integer, _
                   ByVal _objectName As String, ByVal _objectLink As Integer, _
                   ByVal _objAttrib As Boolean)
        LayerName = _layerName
        LayerLink = _layerLink
        ObjectName = _objectName
        ObjectLink = _objectLink
        Attribute = _objAttrib
    End Sub

    Public Overrides Function ToString() As String
        ' Shows only the links and the flag, for example "3, 17, True". The list box uses FullName
        ' instead because DisplayMember is set.
        Return LayerLink & ", " & ObjectLink & ", " & Attribute
    End Function

    Public ReadOnly Property FullName() As String
        Get
            ' For layer "Roads" link 3 and object "Line1" link 17 with attribute data, this yields
            ' "Roads, 3, Line1, 17, True".
            Return LayerName & ", " & LayerLink & ", " & ObjectName & ", " & _
                   ObjectLink & ", " & Attribute
        End Get
    End Property

    Public ReadOnly Property layLink() As Integer
        Get
            Return LayerLink
        End Get
    End Property

    Public ReadOnly Property objLink() As Integer
        Get
            Return ObjectLink
        End Get
    End Property

    Public ReadOnly Property attrib() As Boolean
        Get
            Return Attribute
        End Get
    End Property

    Public ReadOnly Property layName() As String
        Get
            ' btn_remLayer compares this value with the layer list text to find the objects to
            ' drop.
            Return LayerName
        End Get
    End Property
End Class

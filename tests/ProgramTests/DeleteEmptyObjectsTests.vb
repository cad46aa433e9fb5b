Imports Dravarel.MGDS
Imports Delete_Empty_Objects

''' <summary>
''' Each test loads the text drawing into the host, runs Delete_Empty_Objects.Form1 through its
''' buttons and reads its two list boxes; HostObjects reads back what remains in the host's drawing.
''' </summary>
Public Class DeleteEmptyObjectsTests
    ''' <summary>
    ''' Object 11 has a LINE primitive, 21 has only an attribute, and 12 and 22 have nothing; layer
    ''' 3's phase is Visible rather than Editable, so its empty object 31 is never listed, while the
    ''' layer itself is.
    ''' </summary>
    Private Const Drawing As String =
        "attrstyle RPrimitiveCount R.PrimitiveCount" & vbLf &
        "window Main" & vbLf &
        "phase 1 1 status=Editable" & vbLf &
        "phase 2 2 status=Editable" & vbLf &
        "phase 3 3 status=Visible" & vbLf &
        "layer 1 Walls" & vbLf &
        "object 11 Wall A" & vbLf &
        "prim 101 LINE SOLID 1" & vbLf &
        "pt 0 0 0 0" & vbLf &
        "pt 10 0 0 0" & vbLf &
        "object 12 Empty wall" & vbLf &
        "layer 2 Doors" & vbLf &
        "object 21 Door tag" & vbLf &
        "mnem R" & vbLf &
        "attr R*Height 2.1" & vbLf &
        "object 22 Empty door" & vbLf &
        "layer 3 Notes" & vbLf &
        "object 31 Hidden empty" & vbLf

    Private Shared Function StartForm() As Delete_Empty_Objects.Form1
        Dim form As New Delete_Empty_Objects.Form1
        ' Show runs the form's load before any button is clicked.
        form.Show()
        Return form
    End Function

    ''' <summary>Every object left in the host's drawing, as "layer link/object link".</summary>
    Private Shared Function HostObjects() As List(Of String)
        Dim found As New List(Of String)
        Dim cnv As New Conversation
        ' The Cad calls below are made between cnv.Start and cnv.Stop.
        cnv.Start()
        Cad.SetEditObj("")
        ' Do…Loop While runs its body before testing, so ObjectScan's result must guard it; with
        ' no objects the list stays empty.
        If Cad.ObjectScan("A") Then
            Do
                found.Add(Cad.GetCurLayLink() & "/" & Cad.GetCurObjLink())
            Loop While Cad.ObjectNext()
        End If
        cnv.Stop()
        Return found
    End Function

    <Fact>
    Public Sub ScanListsEveryLayerOnceAndExactlyTheEmptyEditableObjects()
        Host.Load(Drawing)
        Using form = StartForm()
            Host.Click(form, "btn_scan")
            ' Scanning twice checks that a second scan replaces the lists rather than appending to
            ' them.
            Host.Click(form, "btn_scan")
            Assert.Equal({"Walls", "Doors", "Notes"}, Host.Items(form, "lst_layers"))
            ' Entries read "layer, layer link, object, object link, flag"; 21 is listed with True
            ' because its only content is an attribute, and 11 is absent because it has a
            ' primitive.
            Assert.Equal({"Walls, 1, Empty wall, 12, False", "Doors, 2, Door tag, 21, True", "Doors, 2, Empty door, 22, False"},
                         Host.Items(form, "lst_objects"))
        End Using
    End Sub

    <Fact>
    Public Sub ScanWithoutThePrimitiveCountStyleTestsEachObjectsPrimitives()
        ' Without the style line the scan must test primitives itself, but the result is the same
        ' three entries.
        Host.Load(Drawing.Replace("attrstyle RPrimitiveCount R.PrimitiveCount", ""))
        Using form = StartForm()
            Host.Click(form, "btn_scan")
            Assert.Equal({"Walls, 1, Empty wall, 12, False", "Doors, 2, Door tag, 21, True", "Doors, 2, Empty door, 22, False"},
                         Host.Items(form, "lst_objects"))
        End Using
    End Sub

    <Fact>
    Public Sub IgnoreLayerDropsItsObjects()
        Host.Load(Drawing)
        Using form = StartForm()
            Host.Click(form, "btn_scan")
            ' Index 0 is Walls, so removing it drops object 12 from the object list.
            DirectCast(form.Controls.Find("lst_layers", True)(0), ListBox).SelectedIndex = 0
            Host.Click(form, "btn_remLayer")
            Assert.Equal({"Doors", "Notes"}, Host.Items(form, "lst_layers"))
            Assert.Equal({"Doors, 2, Door tag, 21, True", "Doors, 2, Empty door, 22, False"}, Host.Items(form, "lst_objects"))
        End Using
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheListedObjectsAndAsksForTheFlaggedOne()
        Host.Load(Drawing)
        Using form = StartForm()
            Host.Click(form, "btn_scan")
            ' No answers the single question, about the flagged object 21, so 21 is kept while 12
            ' and 22 are deleted.
            Dim answering = Host.AnswerDialogs(form, DialogResult.No)
            Host.Click(form, "btn_deleteObjects")
            answering.Stop()
            Assert.Single(Host.DialogTexts)
            Assert.Empty(Host.Items(form, "lst_objects"))
        End Using
        ' Read after the form is disposed: 11, 21 and the unlisted 31 remain.
        Assert.Equal({"1/11", "2/21", "3/31"}, HostObjects())
    End Sub

    <Fact>
    Public Sub IgnoreObjectWithNothingSelectedSaysSo()
        Host.Load(Drawing)
        Using form = StartForm()
            Host.Click(form, "btn_scan")
            Dim button = form.Controls.Find("btn_remItem", True)(0)
            ' Forced on, so the handler runs with no object selected.
            button.Enabled = True
            Dim answering = Host.AnswerDialogs(form)
            Host.Click(form, "btn_remItem")
            answering.Stop()
            ' Nothing is removed; all three entries stay, and one message is shown.
            Assert.Equal(3, Host.Items(form, "lst_objects").Count)
            Assert.Single(Host.DialogTexts)
        End Using
    End Sub
End Class

Imports System.IO
Imports System.Xml
Imports System.Xml.Linq

''' <summary>
''' Each test builds convert.Form1 by reflection, fills its boxes and clicks through Host, then
''' checks the status bar and the XML drawing written to Output. All tests share Folder, in.gml and
''' out.xml, so StartForm rewrites the input and removes the old output before each run.
''' </summary>
Public Class ConvertTests
    ' A topographic area with a hole, a topographic line, a road link and a road node.
    Private Const Gml As String =
        "<osgb:FeatureCollection xmlns:osgb='urn:test:osgb' xmlns:gml='urn:test:gml' fid='c'>" &
        "<osgb:topographicMember><osgb:TopographicArea fid='osgb1'><osgb:polygon><gml:Polygon>" &
        "<gml:outerBoundaryIs><gml:LinearRing><gml:coordinates>0,0 10,0 10,5 0,0</gml:coordinates></gml:LinearRing></gml:outerBoundaryIs>" &
        "<gml:innerBoundaryIs><gml:LinearRing><gml:coordinates>1,1 2,1 2,2 1,1</gml:coordinates></gml:LinearRing></gml:innerBoundaryIs>" &
        "</gml:Polygon></osgb:polygon></osgb:TopographicArea></osgb:topographicMember>" &
        "<osgb:topographicMember><osgb:TopographicLine fid='osgb2'><osgb:polyline><gml:LineString>" &
        "<gml:coordinates>0,-1 10,-1</gml:coordinates></gml:LineString></osgb:polyline></osgb:TopographicLine></osgb:topographicMember>" &
        "<osgb:networkMember><osgb:RoadLink fid='osgb3'><osgb:polyline><gml:LineString>" &
        "<gml:coordinates>0,-5 5,-4.5 10,-5</gml:coordinates></gml:LineString></osgb:polyline></osgb:RoadLink></osgb:networkMember>" &
        "<osgb:networkMember><osgb:RoadNode fid='osgb4'><osgb:point><gml:Point><gml:coordinates>0,-5</gml:coordinates></gml:Point></osgb:point></osgb:RoadNode></osgb:networkMember>" &
        "</osgb:FeatureCollection>"

    ''' <summary>
    ''' StartForm writes in.gml and out.xml here; because out.xml is deleted first, a run that
    ''' writes nothing leaves no file for ReadOutput or File.Exists to find.
    ''' </summary>
    Private Shared ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "convert-tests")
    Private Shared ReadOnly Output As String = Path.Combine(Folder, "out.xml")
    ''' <summary>
    ''' Expected back as the output's DOCTYPE system id; the file need not exist, since ReadOutput
    ''' parses the DOCTYPE without resolving it.
    ''' </summary>
    Private Const Dtd As String = "/host/drawing.dtd"

    ' Form1 is Friend in the program: it is made by name, and its Public fields reached late-bound.
    Private Shared ReadOnly Form1 As Type = Type.GetType("convert.Form1, convert", True)

    ''' <summary>
    ''' Find searches nested containers and takes the first match; a missing control name throws
    ''' IndexOutOfRangeException, so a renamed control fails the test at once.
    ''' </summary>
    Private Shared Sub SetText(form As Form, name As String, text As String)
        form.Controls.Find(name, True)(0).Text = text
    End Sub

    ''' <summary>
    ''' Form1 started as the program starts it, run from convert.exe's folder (the build places it
    ''' beside the tests, with its stylesheets, and xslt.exe one folder above), the input written
    ''' and the boxes typed in as the user does, the DTD last; the conversion type's button checked.
    ''' </summary>
    Private Shared Function StartForm(gmlText As String, version As String, type As String) As Form
        Directory.CreateDirectory(Folder)
        File.WriteAllText(Path.Combine(Folder, "in.gml"), gmlText)
        ' Deleting here means a failed conversion cannot be mistaken for success by reading a
        ' previous run's out.xml.
        File.Delete(Output)
        Dim form = DirectCast(Activator.CreateInstance(Form1), Form)
        form.Show()
        ' Set after Show, so it replaces whatever the form's load put there; CodeBase is a file
        ' URI, and LocalPath turns it into a path, which gets a trailing backslash.
        CObj(form).appPath = Path.GetDirectoryName(New Uri(Form1.Assembly.CodeBase).LocalPath) & "\"
        SetText(form, "mgds_version", version)
        ' Typing a version makes the form look the DTD up again and rewrite txt_dtdloc (as the
        ' load test shows for 7.1), so the DTD box is cleared here and filled last at Dtd, after
        ' every other box.
        SetText(form, "txt_dtdloc", "")
        SetText(form, "txt_input", Path.Combine(Folder, "in.gml"))
        SetText(form, "txt_output", Output)
        SetText(form, "txt_dtdloc", Dtd)
        ' type is the radio button's control name, e.g. "RadioStandard", and checking it selects
        ' the conversion.
        DirectCast(form.Controls.Find(type, True)(0), RadioButton).Checked = True
        Return form
    End Function

    Private Shared Function Status(form As Form) As String
        ' Reads panel 0 only; the form reports each outcome there, e.g. "Conversion complete" or
        ' "Annotate pass failed".
        Return DirectCast(form.Controls.Find("StatusBar1", True)(0), StatusBar).Panels(0).Text
    End Function

    Private Shared Function ReadOutput() As XDocument
        ' DtdProcessing.Parse is needed because the output starts with a DOCTYPE, which the
        ' default Prohibit would reject; with XmlResolver Nothing the DTD file is never fetched.
        Using reader = XmlReader.Create(Output, New XmlReaderSettings With {.DtdProcessing = DtdProcessing.Parse, .XmlResolver = Nothing})
            Return XDocument.Load(reader)
        End Using
    End Function

    ''' <summary>Each layer of the drawing as "layer: object object ...".</summary>
    Private Shared Function Layers(drawing As XDocument) As List(Of String)
        ' Keeps document order; e.g. a layer TopographicArea holding one object osgb1 gives
        ' "TopographicArea: osgb1", and an empty layer gives "TopographicArea: ".
        Return drawing.Root.Elements("layer").Select(Function(l) l.@name & ": " & String.Join(" ", l.Elements("object").Select(Function(o) o.@name))).ToList()
    End Function

    <Fact>
    Public Sub LoadTakesTheVersionFromTheFileClassAndTheDtdFromItsSharedSettings()
        ' The expected 10.0 and DTD path come from what SeedRegistry writes, so seeding must
        ' happen before the form is created.
        Host.SeedRegistry()
        Using form = DirectCast(Activator.CreateInstance(Form1), Form)
            form.Show()
            Assert.Equal("10.0", form.Controls.Find("mgds_version", True)(0).Text)
            Assert.Equal("stubs/cadhost/host.dtd", form.Controls.Find("txt_dtdloc", True)(0).Text)
            Assert.Equal("", Status(form))
            ' The registry has no shared settings for 7.1.
            SetText(form, "mgds_version", "7.1")
            Assert.Equal("", form.Controls.Find("txt_dtdloc", True)(0).Text)
            ' A changed version repeats the DTD lookup; with nothing found, the box is emptied and
            ' the status asks the user to browse.
            Assert.Equal("DTD not found please Browse", Status(form))
        End Using
    End Sub

    <Fact>
    Public Sub StandardConversionWritesTheAreasAndLinesAsLayersOfObjects()
        Using form = StartForm(Gml, "10.0", "RadioStandard")
            Host.Click(form, "btn_ok")
            Assert.Equal("Conversion complete", Status(form))
            ' A finished conversion leaves btn_ok disabled.
            Assert.False(form.Controls.Find("btn_ok", True)(0).Enabled)
            Dim drawing = ReadOutput()
            Assert.Equal(Dtd, drawing.DocumentType.SystemId)
            Assert.Equal("10.0", drawing.Root.@version)
            ' The standard conversion keeps osgb1 and osgb2 only; the road link and road node are
            ' absent.
            Assert.Equal({"TopographicArea: osgb1", "TopographicLine: osgb2"}, Layers(drawing))
            ' The ... axis finds polygons at any depth; each ring becomes "x,y x,y ...", outer
            ' boundary first, then the hole, as in the GML.
            Dim rings = drawing...<polygon>.<ring>.Select(Function(r) String.Join(" ", r.<point>.Select(Function(p) p.@x & "," & p.@y)))
            Assert.Equal({"0,0 10,0 10,5 0,0", "1,1 2,1 2,2 1,1"}, rings)
            Assert.Equal({"0", "10"}, drawing...<line>.<point>.Select(Function(p) p.@x))
        End Using
    End Sub

    <Fact>
    Public Sub TopologicalConversionKeepsTheAreasAlone()
        Using form = StartForm(Gml, "7.1", "RadioTopological")
            Host.Click(form, "btn_ok")
            Dim drawing = ReadOutput()
            Assert.Equal("7.1", drawing.Root.@version)
            Assert.Equal({"TopographicArea: osgb1"}, Layers(drawing))
            ' Both the outer ring and the hole survive: 2 rings.
            Assert.Equal(2, drawing...<ring>.Count())
        End Using
    End Sub

    <Fact>
    Public Sub TransportConversionKeepsTheRoadLinksAsLines()
        Using form = StartForm(Gml, "8.0", "RadioTransport")
            Host.Click(form, "btn_ok")
            Dim drawing = ReadOutput()
            Assert.Equal("8.0", drawing.Root.@version)
            Assert.Equal({"RoadLink: osgb3"}, Layers(drawing))
            ' Skip(1).Take(1) picks the middle vertex, checking that a fractional y of -4.5 passes
            ' through unchanged.
            Assert.Equal({"5,-4.5"}, drawing...<line>.<point>.Skip(1).Take(1).Select(Function(p) p.@x & "," & p.@y))
        End Using
    End Sub

    <Fact>
    Public Sub MalformedInputFailsTheAnnotatePassWithAMessage()
        ' The first 200 characters end inside the first feature, so the input is not well-formed
        ' XML.
        Using form = StartForm(Gml.Substring(0, 200), "9.0", "RadioStandard")
            ' Answering starts before the click, because the failure shows a modal message;
            ' exactly one is expected below.
            Dim answering = Host.AnswerDialogs(form)
            Host.Click(form, "btn_ok")
            answering.Stop()
            Assert.Equal("Annotate pass failed", Status(form))
            Assert.Single(Host.DialogTexts)
            ' The failed pass leaves no output file.
            Assert.False(File.Exists(Output))
        End Using
    End Sub

    <Fact>
    Public Sub APassThatWritesMuchToStandardErrorStillCompletes()
        ' Each repeated declaration makes the processor print a warning.
        Dim warnings = "<!DOCTYPE osgb:FeatureCollection [" & String.Concat(Enumerable.Repeat("<!ATTLIST osgb:FeatureCollection fid CDATA #IMPLIED>", 3000)) & "]>"
        Using form = StartForm(warnings & Gml, "10.0", "RadioStandard")
            ' The click runs on another task so that Wait can bound it: a conversion that never
            ' returns fails the test after 60 seconds instead of hanging the run.
            Dim click = Task.Run(Sub() Host.Click(form, "btn_ok"))
            Assert.True(click.Wait(60000))
            Assert.Equal("Conversion complete", Status(form))
        End Using
    End Sub

    <Fact>
    Public Sub CancelDeletesTheTemporaryFileAndSavesThePositionAndFolder()
        ' Not in a Using block: the cancel click ends this form.
        Dim form = StartForm(Gml, "10.0", "RadioStandard")
        ' Read late-bound; StartForm has already made the file.
        Dim temporary As String = CObj(form).temporaryFile
        Assert.True(File.Exists(temporary))
        form.Left = 123
        CObj(form).browseDirectory = Folder
        Host.Click(form, "btn_cancel")
        Assert.False(File.Exists(temporary))
        ' GetSetting reads the VB application settings under "convert"/"Settings"; the left
        ' position comes back as the string "123".
        Assert.Equal("123", GetSetting("convert", "Settings", "FrmLeft"))
        Assert.Equal(Folder, GetSetting("convert", "Settings", "BrowseDirectory"))
    End Sub
End Class

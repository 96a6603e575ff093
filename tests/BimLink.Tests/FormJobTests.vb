Imports System.IO
Imports System.Reflection
Imports OBRAVEL.MILEZA.BIMLINK.LINKS

''' <summary>
''' Jobs 003-J0 to J13, through the handlers of the two forms.
''' </summary>
Public Class FormJobTests
    Inherits HostTest

    Private Shared ReadOnly TagNames As String() = {"ID_GUID_ETABS", "ID_GUID_TEKLA", "ID_ZENLELIX", "ID_ZENLELIX_3D", "ID_SOFT", "ID_DVLPR"}

    ''' <summary>Finish, tags and name of a part exported from the analysis object with this GUID.</summary>
    Private Shared Sub AssertTagged(part As JObject, name As String, guid As String)
        Assert.Equal(name, CStr(part("Name")))
        Assert.Equal("MILEZA-BIM-LINK", CStr(part("Finish")))
        Dim tags = CType(part("UserProperties"), JObject)
        Assert.Equal(TagNames.OrderBy(Function(t) t), tags.Properties().Select(Function(p) p.Name).OrderBy(Function(t) t))
        Assert.Equal(guid, CStr(tags("ID_GUID_ETABS")))
        ' The tag must repeat the part's own GUID, tying the tag set to the object it sits on.
        Assert.Equal(CStr(part("Identifier")("GUID")), CStr(tags("ID_GUID_TEKLA")))
        Assert.Equal("ETABSV17", CStr(tags("ID_ZENLELIX")))
        Assert.Equal("STRUCT-PARTNER", CStr(tags("ID_ZENLELIX_3D")))
        Assert.Equal("MILEZA-BIM-LINK", CStr(tags("ID_SOFT")))
    End Sub

    <Fact>
    Public Sub J0_BothFormsOpenWithTheirResources()
        ' The two form titles differ only in case. Only the first form is checked for a loaded
        ' picture.
        Dim ec = Shown(Of OBRAVEL.EC_ETABS_FORM2)()
        Dim fr = Shown(Of OBRAVEL.FR_FORM_01)()
        Assert.Equal("Mileza BIM LINK", ec.Text)
        Assert.NotNull(Find(Of PictureBox)(ec, "PictureBox1").Image)
        Assert.Equal("MILEZA BIM LINK", fr.Text)
    End Sub

    <Fact>
    Public Sub J1_LinkReadsTheWholeModel()
        Dim f = Shown(Of OBRAVEL.EC_ETABS_FORM2)()
        Click(f, "BT_LINK_TO_ETABS")
        ' A GreenYellow button is this form's sign of a successful link.
        Assert.Equal(Color.GreenYellow, Find(Of Button)(f, "BT_LINK_TO_ETABS").BackColor)

        ' Reads the linked model again through the reader, apart from the form. The frame, floor
        ' and wall section lists each include a "None" entry.
        Dim r = FilledReader(Linked())
        Assert.Equal({"A630", "C25", "S275"}, r.dic_Materials.Keys)
        Assert.Equal({"C40X40", "CHS", "None", "V30X60"}, r.dic_Frame.Keys)
        Assert.Equal({"LOSA20", "None"}, r.dic_Floor.Keys)
        Assert.Equal({"MURO25", "None"}, r.dic_Wall.Keys)
        Assert.Equal(8, r.dic_model_Points.Count)
        Assert.Equal({"B1", "C1", "D1"}, r.dic_model_Frames.Keys)
        Dim b1 = r.dic_model_Frames("B1")
        Assert.Equal({"2", "3"}, b1.Points.Select(Function(p) p.name))
        ' Section depth T3 stays 60 here, in analysis units; the exported beam in J5 shows it as
        ' 600.
        Assert.Equal(60.0, b1.SectionProperty.T3)
        Assert.Equal(25.0, b1.Rigidity.L2)
        Assert.Equal(-1.5, r.dic_model_Frames("C1").InsertionPoint.off_1(1))
        Assert.Equal({"F1"}, r.dic_model_Floors.Keys)
        ' W1's height 300 and thickness 25 become the panel profile "3000.00*250.00" in J7.
        Assert.Equal(300.0, r.dic_model_Walls("W1").Wall_H)
        Assert.Equal(25.0, r.dic_model_Walls("W1").Wall_tw)
    End Sub

    <Fact>
    Public Sub J1_WithoutRunningInstanceNothingIsLinked()
        ' With the model path cleared the link finds no model. The button keeps its colour, and
        ' the direct call returns Red with both outputs left Nothing.
        Environment.SetEnvironmentVariable("ANALYSIS_PROGRAM_MODEL", Nothing)
        Dim f = Shown(Of OBRAVEL.EC_ETABS_FORM2)()
        Dim before = Find(Of Button)(f, "BT_LINK_TO_ETABS").BackColor
        Click(f, "BT_LINK_TO_ETABS")
        Assert.Equal(before, Find(Of Button)(f, "BT_LINK_TO_ETABS").BackColor)

        Dim oapi As ETABSv17.cOAPI = Nothing, model As ETABSv17.cSapModel = Nothing
        Assert.Equal(Color.Red, CLASS_MILEZA_LINKS_X.tryToLinkTo_ZENLELIX_ETABS(True, oapi, model))
        Assert.Null(oapi)
        Assert.Null(model)
    End Sub

    <Fact>
    Public Sub J2_LinkThroughSecondApi()
        Dim f = Shown(Of OBRAVEL.EC_ETABS_FORM2)()
        Click(f, "bt_link_sap2000")
        Assert.Equal(Color.GreenYellow, Find(Of Button)(f, "bt_link_sap2000").BackColor)
    End Sub

    <Fact>
    Public Sub J3_LinkAndUnlinkBim()
        Dim f = Shown(Of OBRAVEL.EC_ETABS_FORM2)()
        Click(f, "BT_LINK_TEKLA")
        Assert.Equal(Color.GreenYellow, Find(Of Button)(f, "BT_LINK_TEKLA").BackColor)
        Assert.Equal(Color.GreenYellow, Find(Of Label)(f, "Label1").BackColor)
        ' Unlinking turns both the unlink button and the status label red.
        Click(f, "BT_unLINK_TEKLA")
        Assert.Equal(Color.Red, Find(Of Button)(f, "BT_unLINK_TEKLA").BackColor)
        Assert.Equal(Color.Red, Find(Of Label)(f, "Label1").BackColor)
    End Sub

    <Fact>
    Public Sub J4_ExportColumns()
        ' LinkedForm has already linked both programs. OnlyPart then demands exactly one part, so
        ' this export writes the column alone.
        Click(LinkedForm(), "bt_export_2_tekla")
        Dim c = OnlyPart()
        Assert.Equal("COLUMN", CStr(c("Type")))
        Assert.Equal("400*400", CStr(c("Profile")))
        Assert.Equal("C25", CStr(c("Material")))
        Assert.Equal("3", CStr(c("Class")))
        Assert.NotEqual("PRECAST", CStr(c("CastUnitType")))
        AssertPoint(c("StartPoint"), 0, 0, 0)
        AssertPoint(c("EndPoint"), 0, 0, 3000)
        ' Depth and plane offsets arrive scaled (20 and -15), and the rotation is TOP with no
        ' offset.
        Assert.Equal({"MIDDLE", "20", "MIDDLE", "-15", "TOP", "0"}, {"Depth", "DepthOffset", "Plane", "PlaneOffset", "Rotation", "RotationOffset"}.Select(Function(k) CStr(c("Position")(k))))
        AssertTagged(c, "EC:C1:C1:Story1", "00000001-0000-4000-8000-000000000011")
    End Sub

    <Fact>
    Public Sub J5_ExportBeams()
        Click(LinkedForm(), "bt_export_beam_to_tekla")
        Dim b = OnlyPart()
        Assert.Equal("BEAM", CStr(b("Type")))
        Assert.Equal("600*300", CStr(b("Profile")))
        Assert.Equal("BEHIND", CStr(b("Position")("Depth")))
        Assert.Equal("MIDDLE", CStr(b("Position")("Plane")))
        AssertPoint(b("StartPoint"), 0, 0, 3000)
        AssertPoint(b("EndPoint"), 6000, 0, 3000)
        ' The stored points stay at x 0 and 6000, while the offsets carry 200 and -250 along the
        ' axis.
        Assert.Equal(200.0, CDbl(b("StartPointOffset")("Dx")))
        Assert.Equal(-250.0, CDbl(b("EndPointOffset")("Dx")))
        AssertTagged(b, "EC:B1:B1:Story1", "00000002-0000-4000-8000-000000000012")
    End Sub

    <Fact>
    Public Sub J6_ExportBracesWithAreasSelectedAfterThem()
        Click(LinkedForm(), "BT_EXPORT_BRACES_TO_TEKLA")
        Dim d = OnlyPart()
        Assert.Equal("BEAM", CStr(d("Type")))
        Assert.Equal("CHS100*5", CStr(d("Profile")))
        Assert.Equal("MIDDLE", CStr(d("Position")("Depth")))
        ' Braces carry the analysis GUID in Finish and no tags, so AssertTagged does not apply to
        ' them.
        Assert.Equal("00000003-0000-4000-8000-000000000013", CStr(d("Finish")))
        Assert.Empty(d("UserProperties"))
    End Sub

    <Fact>
    Public Sub J7_ExportWalls()
        Click(LinkedForm(), "Button9")
        Dim w = OnlyPart()
        Assert.Equal("PANEL", CStr(w("Type")))
        ' W1's height 300 and thickness 25 are scaled by ten and printed with two decimals.
        Assert.Equal("3000.00*250.00", CStr(w("Profile")))
        Assert.Equal("FRONT", CStr(w("Position")("Depth")))
        AssertPoint(w("StartPoint"), 0, 6000, 0)
        AssertPoint(w("EndPoint"), 6000, 6000, 0)
        AssertTagged(w, "EC:W1:W1:Story1", "00000002-0000-4000-8000-000000000022")
    End Sub

    <Fact>
    Public Sub J8_ExportFloors()
        Click(LinkedForm(), "bt_draw_slab_etabs_to_tekla")
        Dim s = OnlyPart()
        ' Floors are written as contour plates. Contour points 0 and 2 are opposite corners of the
        ' 6000 by 6000 slab at height 3000.
        Assert.Equal("ContourPlate", CStr(s("Kind")))
        Assert.Equal("200", CStr(s("Profile")))
        Assert.Equal("BEHIND", CStr(s("Position")("Depth")))
        Dim contour = s("Contour").ToList()
        Assert.Equal(4, contour.Count)
        AssertPoint(contour(0), 0, 0, 3000)
        AssertPoint(contour(2), 6000, 6000, 3000)
        AssertTagged(s, "EC:F1:F1:Story1", "00000001-0000-4000-8000-000000000021")
    End Sub

    <Fact>
    Public Sub J9_ExportConcreteAndSteel()
        Click(LinkedForm(), "BT_EXPORT_MATERIALS")
        ' Only concrete and steel come out, each with one density for profiles and plates. A630,
        ' which the reader lists, is absent.
        Assert.Equal({"C25 CONCRETE 2400 2400", "S275 STEEL 7850 7850"},
                     Bim()("Materials").Select(Function(m) $"{m("MaterialName")} {m("Type")} {m("ProfileDensity")} {m("PlateDensity")}"))
    End Sub

    <Fact>
    Public Sub J10_ExportGrid()
        Dim f = LinkedForm()
        Find(Of TextBox)(f, "TB_GRIDNAME_TOEXPORT").Text = "G1"
        Click(f, "BT_EXPORT_GRID")
        Dim g = Assert.Single(Bim()("Grids"))
        AssertPoint(g("Origin"), 0, 0, 0)
        ' Label strings start with a space and coordinate strings do not. The Z labels and levels
        ' come from the story list.
        Assert.Equal({"G1", " A B", "0 6000", " 1 2", "0 6000", " Story1", " 3000"},
                     {"Name", "LabelX", "CoordinateX", "LabelY", "CoordinateY", "LabelZ", "CoordinateZ"}.Select(Function(k) CStr(g(k))))
    End Sub

    <Fact>
    Public Sub J10_EmptyGridNameExportsNothing()
        Click(LinkedForm(), "BT_EXPORT_GRID")
        Assert.False(File.Exists(BimFile))
    End Sub

    <Fact>
    Public Sub J11_J12_ScrollRotatesTheSelectedFrames()
        Dim f = Shown(Of OBRAVEL.FR_FORM_01)()
        Click(f, "BT_LINK_TO_ETABS")
        ' This form marks a successful link with LightGreen.
        Assert.Equal(Color.LightGreen, Find(Of Button)(f, "BT_LINK_TO_ETABS").BackColor)
        Dim bar = Find(Of HScrollBar)(f, "HScrollBar1")
        ' OnScroll is protected, so it is invoked by reflection to raise a scroll at thumb
        ' position 45.
        GetType(ScrollBar).GetMethod("OnScroll", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(bar, {New ScrollEventArgs(ScrollEventType.ThumbPosition, 45)})
        Dim model = Analysis()
        ' All three frames of the model get the angle 45, and the stub's refresh counter must read
        ' 2.
        Assert.Equal({45.0, 45.0, 45.0}, model("Frames").Select(Function(x) CDbl(x("Angle"))))
        Assert.Equal(2, CInt(model("RefreshCount")))
    End Sub

    <Fact>
    Public Sub J13_ReadBarsChangesNothing()
        ' The whole analysis file text is compared before and after, so any write to the model
        ' fails the test.
        Dim before = File.ReadAllText(AnalysisFile)
        Click(Shown(Of OBRAVEL.FR_FORM_01)(), "BT_SELECTED_FRAMES")
        Assert.Equal(before, File.ReadAllText(AnalysisFile))
        Assert.False(File.Exists(BimFile))
    End Sub
End Class

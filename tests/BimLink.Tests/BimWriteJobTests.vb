Imports OBRAVEL.MILEZA.BIMLINK.INFO
Imports OBRAVEL.MILEZA.BIMLINK.READERS
Imports OBRAVEL.MILEZA.BIMLINK.TEKLACOMPONENTS
Imports OBRAVEL.MILEZA.BIMLINK.TESTERS
Imports OBRAVEL.MILEZA.BIMLINK.WRITERS
Imports Tekla.Structures.Geometry3d
Imports Tekla.Structures.Model
Imports R = OBRAVEL.MILEZA.BIMLINK.TESTERS.CLASS_TESTER_TEKLA_REINFORCEMENTS

''' <summary>
''' Jobs 003-J17 (BIM writer helpers and list builders) and J18 (reinforcement of the BIM selection).
''' </summary>
Public Class BimWriteJobTests
    Inherits HostTest

    ''' <summary>
    ''' Parses the BIM file again on every call, so a call made after a rebar procedure sees every
    ''' component written so far, in the order written.
    ''' </summary>
    Private Function Components() As List(Of JToken)
        Return Bim()("Components").ToList()
    End Function

    Private Shared Function Attr(c As JToken, name As String) As String
        Return CStr(c("Attributes")(name)("Value"))
    End Function

    ''' <summary>
    ''' Joins the "Positions" arrays of the component's inputs in input order and skips inputs
    ''' without one, such as the part reference and the polygon.
    ''' </summary>
    Private Shared Function Positions(c As JToken) As List(Of JToken)
        Return c("Input").Where(Function(i) i("Positions") IsNot Nothing).SelectMany(Function(i) i("Positions")).ToList()
    End Function

    ''' <summary>
    ''' Checks a stirrup against the 600*300 beam of the stub models, which runs from x 0 to 6000 at
    ''' height 3000. partId is the object the stirrup must be attached to.
    ''' </summary>
    Private Shared Sub AssertStirrup(c As JToken, partId As Integer)
        Assert.Equal({"30000067", "standard", "8"}, {CStr(c("Number")), CStr(c("File")), Attr(c, "bar1_size")})
        Assert.Equal(partId, CInt(c("Input")(0)("Object")))
        ' Start face of the 600*300 beam from (0,0,3000): the polygon's corners, then (minX,0,0)-(maxX,0,0) in beam axes.
        Dim polygon = c("Input")(1)("Polygon").ToList()
        ' There are five points because the closing corner repeats the first, as indices 0 and 4
        ' show. The corners sit at y ±150 (half the 300 width) and at z 3000 ± 300 (half the 600
        ' depth).
        Assert.Equal(5, polygon.Count)
        AssertPoint(polygon(0), 0, 150, 3300)
        AssertPoint(polygon(2), 0, -150, 2700)
        AssertPoint(polygon(4), 0, 150, 3300)
        Dim ends = Positions(c)
        AssertPoint(ends(0), 0, 0, 3000)
        AssertPoint(ends(1), 6000, 0, 3000)
    End Sub

    <Fact>
    Public Sub J17a_CatalogueMaterial()
        ' Two separate writer instances append to the same BIM file, so the materials list holds
        ' two entries in call order.
        Assert.True(New cDetailingTekla().WriteNewMaterial("C30", 2400, eMatTypeString.Concrete))
        Assert.True(New cDetailingTekla().WriteNewMaterial("A6061", 2700, eMatTypeString.Aluminum))
        Dim materials = Bim()("Materials"), m = materials(0)
        Assert.Equal({"C30", "CONCRETE", "2400", "2400"}, {"MaterialName", "Type", "ProfileDensity", "PlateDensity"}.Select(Function(k) CStr(m(k))))
        Assert.Equal("Aluminum", CStr(materials(1)("Type")))
    End Sub

    <Fact>
    Public Sub J17b_GridAndRadialGrid()
        Dim writer As New cDetailingTekla(New Model())
        ' The arguments are the name, origin X, Y and Z, then the X, Y and Z label strings and the
        ' X, Y and Z coordinate strings, which are stored verbatim.
        Assert.True(writer.WriteNewGridSys("G1", 100, 200, 300, "A B", "1 2", "+0 +3000", "0 6000", "0 5000", "0 3000"))
        Assert.True(writer.WriteNewGridSysRadial("R1", 10, 20, 30, "a b", "c d", "z", "0 4000", "0 90", "0"))
        ' Both grids are expected with origin Z 0, even though 300 and 30 were passed; only X and
        ' Y of the origin carry over.
        Dim g = Assert.Single(Bim()("Grids"))
        AssertPoint(g("Origin"), 100, 200, 0)
        Assert.Equal({"A B", "1 2", "+0 +3000", "0 6000", "0 5000", "0 3000"}, {"LabelX", "LabelY", "LabelZ", "CoordinateX", "CoordinateY", "CoordinateZ"}.Select(Function(k) CStr(g(k))))
        Dim rg = Assert.Single(Bim()("RadialGrids"))
        AssertPoint(rg("Origin"), 10, 20, 0)
        Assert.Equal({"R1", "a b", "c d", "z", "0 4000", "0 90", "0"}, {"Name", "RadialLabels", "AngularLabels", "LabelZ", "RadialCoordinates", "AngularCoordinates", "CoordinateZ"}.Select(Function(k) CStr(rg(k))))
    End Sub

    <Fact>
    Public Sub J17c_BeamAndColumnParts()
        Dim writer As New cDetailingTekla()
        ' This is a 300 wide, 600 high beam from (0,0,3000) to (6000,0,3000). The profile is
        ' written height first, giving "600*300".
        Assert.True(writer.WriteNewFrame_BEAM("B9", "C25", 300, 600, 0, 0, 3000, 6000, 0, 3000))
        ' The column is rotated 90 and runs from (0,0,0) to (0,0,3000). Its profile again puts the
        ' second size first ("500*400"), and the 90 lands in RotationOffset.
        Assert.True(writer.WriteNewFrame_COL("C9", "C25", 400, 500, 90, 0, 0, 0, 0, 0, 3000))
        Dim parts = Bim()("Parts").ToList()
        Dim b = parts(0)
        Assert.Equal({"BEAM", "B9", "600*300", "BEHIND", "C25", "MILEZA-BIM-LINK", "CAST_IN_PLACE"},
                     {CStr(b("Type")), CStr(b("Name")), CStr(b("Profile")), CStr(b("Position")("Depth")), CStr(b("Material")), CStr(b("Finish")), CStr(b("CastUnitType"))})
        Dim tags = b("UserProperties")
        Assert.Equal({CStr(b("Identifier")("GUID")), "ETABSV17", "DETAILING", "SAMPLE-RESELLER", "MILEZA-BIM-LINK", ""},
                     {"ID_GUID_TEKLA", "ID_ZENLELIX", "ID_DET", "ID_ZENLELIX_3D", "ID_SOFT", "ID_GUID_ETABS"}.Select(Function(k) CStr(tags(k))))
        Assert.NotNull(tags("ID_DVLPR"))
        Dim c = parts(1)
        Assert.Equal({"COLUMN", "500*400", "MIDDLE", "MIDDLE", "90", "Not Implemented"},
                     {CStr(c("Type")), CStr(c("Profile")), CStr(c("Position")("Depth")), CStr(c("Position")("Plane")), CStr(c("Position")("RotationOffset")), CStr(c("UserProperties")("ID_GUID_ETABS"))})
    End Sub

    <Fact>
    Public Sub J17d_ListBuildersFromReaderRecords()
        Dim r = FilledReader(Linked())
        Dim frames As New sDB_Frames With {.L_FrameBase = r.dic_model_Frames.Values.ToList()}
        Dim columns = frames.ToListof_TeklaCols()
        Dim c1 = columns.Single(Function(p) p.Name = "EC:C1:C1:Story1")
        Assert.Equal({"COLUMN", "400*400", "3000"}, {c1.Type.ToString, c1.Profile.ProfileString, CStr(c1.EndPoint.Z)})
        Dim b1 = frames.ToListof_TeklaBeam().Single(Function(p) p.Name = "EC:B1:B1:Story1")
        Assert.Equal({"600*300", "BEHIND", "200", "-250"}, {b1.Profile.ProfileString, b1.Position.Depth.ToString, CStr(b1.StartPointOffset.Dx), CStr(b1.EndPointOffset.Dx)})
        ' The brace is picked by its profile, and its Finish holds the analysis object's GUID.
        Dim d1 = frames.ToListof_TeklaBraces().Single(Function(p) p.Profile.ProfileString = "CHS100*5")
        Assert.Equal("00000003-0000-4000-8000-000000000013", d1.Finish)
        Dim b1b = cWrite_Tekla2019.Get_ListOf_Beams_From_LofInfoFrames2(frames.L_FrameBase).Single(Function(p) p.Name = "EC:B1:B1:Story1")
        Assert.Equal({"600*300", "0", "0"}, {b1b.Profile.ProfileString, CStr(b1b.StartPointOffset.Dx), CStr(b1b.EndPointOffset.Dx)})
        Dim f1 = Assert.Single(New sDB_Areas With {.L_AreaFloor = r.dic_model_Floors.Values.ToList()}.ToListof_TeklaFloors())
        Assert.Equal({"200", "BEHIND", "4"}, {f1.Profile.ProfileString, f1.Position.Depth.ToString, CStr(f1.Contour.ContourPoints.Count)})
        ' Identifier.ID 0 on every built part shows that none was inserted into a model.
        Assert.All(columns.Concat({b1, d1, b1b}).Cast(Of Part).Append(f1), Sub(p) Assert.Equal(0, p.Identifier.ID))
        Assert.False(IO.File.Exists(BimFile))
    End Sub

    <Fact>
    Public Sub J18a_LongitudinalBarsOnTheBottomFace()
        UseBim("one-beam")
        Assert.Equal(0, R.TEKLA_REINFORCEMENT_BEAM_RECTANGULAR3_STIRRUP(New Model()))
        Dim c = Assert.Single(Components())
        Assert.Equal({"30000070", "standard"}, {CStr(c("Number")), CStr(c("File"))})
        Assert.Equal({"TN", "RebLong_BEAMS", "B500", "20", "1", "3", "6", "-500", "100", "50", "75"},
                     {"bar1_pos", "bar1_name", "bar1_grade", "bar1_size", "bar1_startno", "bar1_class", "bar1_no", "cc_end", "cc_start", "cc_side", "cc_bottom"}.Select(Function(k) Attr(c, k)))
        ' Types are kept per attribute: the bar size as String, the bar count as Integer and the
        ' cover as Double.
        Assert.Equal({"String", "Integer", "Double"}, {"bar1_size", "bar1_no", "cc_side"}.Select(Function(k) CStr(c("Attributes")(k)("Type"))))
        Assert.Equal(1, CInt(c("Input")(0)("Object")))
        ' The global plane is back: a probe's box is read in global coordinates.
        Dim probe As New Beam With {.StartPoint = New Point(0, 0, 0), .EndPoint = New Point(0, 0, 1000)}
        probe.Profile.ProfileString = "200*200"
        AssertPoint(JToken.FromObject(probe.GetSolid().MaximumPoint), 100, 100, 1000)
        Dim p = Positions(c)
        ' Points 0 and 1 run along the bottom edge (z 2700 = 3000 - 300, y -150) over the full
        ' length. Point 2 moves across to y 150, spanning the width of the bottom face.
        AssertPoint(p(0), 0, -150, 2700)
        AssertPoint(p(1), 6000, -150, 2700)
        AssertPoint(p(2), 0, 150, 2700)
    End Sub

    <Fact>
    Public Sub J18b_BarsAndStirrups()
        UseBim("one-beam")
        ' Each of the two procedures writes a bottom bar group, a top bar group and a stirrup, so
        ' six components in all, and both triples must match.
        Assert.Equal(0, R.TEKLA_REINFORCEMENT_BEAM_RECTANGULAR2_STIRRUP(New Model()))
        Assert.Equal(0, R.TEKLA_REINFORCEMENT_BEAM_RECTANGULAR_STIRRUP(New Model()))
        Dim all = Components()
        Assert.Equal(6, all.Count)
        For Each c In {all.Take(3), all.Skip(3)}.Select(Function(s) s.ToList())
            Assert.Equal({"30000070 4 45 45", "30000070 2 45 45"}, c.Take(2).Select(Function(x) $"{x("Number")} {Attr(x, "bar1_no")} {Attr(x, "cc_side")} {Attr(x, "cc_bottom")}"))
            ' The first group (4 bars) starts on the bottom face at z 2700. The second (2 bars)
            ' starts on the top face at z 3300 and spans y -150 to 150.
            AssertPoint(Positions(c(0))(0), 0, -150, 2700)
            AssertPoint(Positions(c(1))(0), 0, -150, 3300)
            AssertPoint(Positions(c(1))(2), 0, 150, 3300)
            AssertStirrup(c(2), 1)
        Next
    End Sub

    <Fact>
    Public Sub J18c_StirrupsOnly()
        UseBim("one-beam")
        Assert.Equal(0, R.TEKLA_REINFORCEMENT_BEAM_RECTANGULAR_STIRRUP_ONLY(New Model()))
        ' The second call passes its own settings object, yet it must give the same single
        ' stirrup, hence two components.
        Assert.Equal(0, R.TEKLA_REINFORCEMENT_BEAM_RECTANGULAR_STIRRUP_ONLY(New Model(), New sInfoComponent70(New Component())))
        Assert.All(Components(), Sub(c) AssertStirrup(c, 1))
        Assert.Equal(2, Components().Count)
    End Sub

    <Fact>
    Public Sub J18c_StirrupsOnEverySelectedBeam()
        UseBim("two-beams")
        ' Both procedures write one stirrup per selected beam in selection order, so object ids
        ' run 1, 2 and then 1, 2 again.
        Assert.Equal(0, R.TEKLA_REINFORCEMENT_n_BEAM_RECTANGULAR_STIRRUP_ONLY(New Model()))
        Assert.Equal(0, R.TEKLA_REINFORCEMENT_n_GENERICO(New Model()))
        Dim all = Components()
        Assert.Equal({1, 2, 1, 2}, all.Select(Function(c) CInt(c("Input")(0)("Object"))))
        Assert.All(all, Sub(c) Assert.Equal({"30000067", "8", "5"}, {CStr(c("Number")), Attr(c, "bar1_size"), CStr(c("Input")(1)("Polygon").Count())}))
        AssertStirrup(all(0), 1)
    End Sub

    <Fact>
    Public Sub J18d_BeamAndColumnFromAttributeSets()
        UseBim("one-beam")
        Assert.Equal(0, R.TEKLA_REINFORCEMENT_BEAM_RECTANGULAR(New Model()))
        Dim b = Assert.Single(Components())
        ' This component takes its settings from the named attribute file alone, so its Attributes
        ' map is empty.
        Assert.Equal({"30000063", "EC_REBAR_START_4D12_e6c15", "1"}, {CStr(b("Number")), CStr(b("File")), CStr(b("Input")(0)("Object"))})
        Assert.Empty(b("Attributes"))

        UseBim("one-column")
        Assert.Equal(0, R.TEKLA_REINFORCEMENT_COLUMN_RECTANGULAR(New Model()))
        Dim c = Assert.Single(Components())
        ' The attribute set name appears in both saveas_file and get_menu. StirrupCover 25 is
        ' typed Double.
        Assert.Equal({"30000083", "EC2_REINF_50X90_BASE_2", "EC2_REINF_50X90_BASE_2", "25", "Double", "1"},
                     {CStr(c("Number")), Attr(c, "saveas_file"), Attr(c, "get_menu"), Attr(c, "StirrupCover"), CStr(c("Attributes")("StirrupCover")("Type")), CStr(c("Input")(0)("Object"))})
    End Sub

    <Fact>
    Public Sub J18e_SlabMeshes()
        UseBim("one-slab")
        Assert.Equal(0, R.TEKLA_REINFORCEMENT_SLAB(New Model()))
        Dim s = Assert.Single(Components())
        Assert.Equal({"30000018", "standard", "150", "0", "12", "B500"}, {CStr(s("Number")), CStr(s("File")), Attr(s, "MainSpacing"), Attr(s, "BottomPrimaryBarType"), Attr(s, "MeshSize"), Attr(s, "MeshGrade")})

        UseBim("two-slabs")
        Assert.Equal(0, R.TEKLA_REINFORCEMENT_n_SLAB(New Model()))
        Dim byProfile As New Dictionary(Of String, STeklaComponent18) From {
            {"200", New STeklaComponent18 With {.barSI = "10", .barSS = 200}}, {"250", New STeklaComponent18 With {.barSI = "12", .barSS = 175}}}
        Assert.Equal(0, R.TEKLA_REINFORCEMENT_n_SLAB2(New Model(), byProfile))
        ' This dictionary is keyed by finish instead: L1 and L2 reach slabs 1 and 2 as 16/100 and
        ' 20/125.
        Dim byFinish As New Dictionary(Of String, STeklaComponent18) From {
            {"L1", New STeklaComponent18 With {.barSI = "16", .barSS = 100}}, {"L2", New STeklaComponent18 With {.barSI = "20", .barSS = 125}}}
        Assert.Equal(0, CLASS_TESTERS_TEKLA_REBAR_N.TEKLA_REINFORCEMENT_n_SLAB(New Model(), byFinish))
        Assert.Equal({"1 8 150", "2 8 150", "1 10 200", "2 12 175", "1 16 100", "2 20 125"},
                     Components().Select(Function(c) $"{c("Input")(0)("Object")} {Attr(c, "TopMeshSize")} {Attr(c, "MainSpacing")}"))
        Assert.All(Components(), Sub(c) Assert.Equal("30000018", CStr(c("Number"))))
    End Sub

    <Fact>
    Public Sub J18f_RebarClassesApplyOneComponentEach()
        UseBim("one-beam")
        Assert.Equal(0, CLASS_REBAR_BEAM_RECTANGULAR_STIRRUP.APPLY_REBAR_(New Model()))
        AssertStirrup(Assert.Single(Components()), 1)

        UseBim("one-column")
        ' Both column classes return -1, yet each still writes its component, so the return value
        ' alone does not show whether anything was written.
        Assert.Equal(-1, CLASS_REBAR_COLUMN_CIRCULAR.APPLY_REBAR_(New Model()))
        Assert.Equal(-1, CLASS_REBAR_COLUMN_RECTANGULAR.APPLY_REBAR_(New Model()))
        Assert.Equal({"30000082 EC_600X600_BASE", "30000083 EC_600X600_BASE"}, Components().Select(Function(c) $"{c("Number")} {c("File")}"))
        Assert.All(Components(), Sub(c) Assert.True(c("Attributes").Count() > 10))

        UseBim("one-slab")
        Assert.Equal(-1, CLASS_REBAR_SLAB_MESH_2X2.APPLY_REBAR_(New Model()))
        ' An empty dictionary still yields a mesh on slab 1, the same as the plain 2X2 class, so
        ' two components result.
        Assert.Equal(-1, CLASS_REBAR_SLAB_MESH_2X2_BY_DICTIONARY.APPLY_REBAR_(New Model(), New Dictionary(Of String, STeklaComponent18)))
        Assert.All(Components(), Sub(c) Assert.Equal({"30000018", "EC2_REINF_50X90_BASE_2", "1"}, {CStr(c("Number")), Attr(c, "get_menu"), CStr(c("Input")(0)("Object"))}))
        Assert.Equal(2, Components().Count)
    End Sub

    <Fact>
    Public Sub FacePointsOfTheBeamBox()
        Dim box As New Solid With {.MinimumPoint = New Point(0, 0, 0), .MaximumPoint = New Point(6000, 300, 500)}
        Dim info As New sInfoComponent70(New Component())
        Dim pts As New sTeklaPoints
        For Each faces In {New Func(Of Solid, sTeklaPoints)() {AddressOf info.getPoints_Bottom, AddressOf info.getPoints_Top, AddressOf info.getPoints_Right, AddressOf info.getPoints_Left},
                           New Func(Of Solid, sTeklaPoints)() {AddressOf pts.getPoints_Bottom, AddressOf pts.getPoints_Top, AddressOf pts.getPoints_Right, AddressOf pts.getPoints_Left}}
            ' Both sinfoComponent70 and sTeklaPoints must give these points. P1 and P2 run along
            ' the length and P3 goes across: bottom and top lie in y 0 and y 300, right and left
            ' in z 500 and z 0.
            Assert.Equal({"0 0 500|6000 0 500|0 0 0", "0 300 500|6000 300 500|0 300 0", "0 0 500|6000 0 500|0 300 500", "0 0 0|6000 0 0|0 300 0"},
                         faces.Select(Function(f) String.Join("|", {f(box).P1, f(box).P2, f(box).P3}.Select(Function(p) $"{p.X} {p.Y} {p.Z}"))))
        Next
        ' The polygon walks the x 0 end face from (0,300,0) round its four corners back to the
        ' start. StartPoint and EndPoint run from the minimum corner along X to 6000.
        Dim start = pts.get_5_StartPoints_for_beam_stirrup(box)
        Assert.Equal({"0 300 0", "0 300 500", "0 0 500", "0 0 0", "0 300 0", "0 0 0", "6000 0 0"},
                     {start.P1, start.P2, start.P3, start.P4, start.P5, start.StartPoint, start.EndPoint}.Select(Function(p) $"{p.X} {p.Y} {p.Z}"))
        Assert.Equal(5, start.PoligonStirrupPoints.Points.Count)
    End Sub
End Class

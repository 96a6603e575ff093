Imports OBRAVEL.MILEZA.BIMLINK.INFO
Imports OBRAVEL.MILEZA.BIMLINK.INFO_STRUCTURES
Imports OBRAVEL.MILEZA.BIMLINK.READERS
Imports OBRAVEL.MILEZA.BIMLINK.TOOLS
Imports OBRAVEL.MILEZA.BIMLINK.WRITERS
Imports Tekla.Structures.Catalogs
Imports Tekla.Structures.Geometry3d
Imports Tekla.Structures.Model

''' <summary>The reader's derived class, which fills the section table that cRead_Tekla leaves to it.</summary>
Public Class TableTeklaReader
    Inherits cRead_Tekla

    Public Sub New(sections As SortedDictionary(Of String, sInfo_Section_Frame))
        ' Get_InfoFrame_From_TeklaColumn looks up the BIM profile string in this table, so a
        ' profile missing from it throws KeyNotFoundException.
        dic_FrameSectEQ = sections
    End Sub
End Class

''' <summary>
''' Jobs 003-J14 (BIM parts to neutral records), J21 (helix/step walls) and J22 (point and polybeam utilities).
''' </summary>
Public Class BimReadJobTests
    Inherits HostTest

    ''' <summary>
    ''' Every beam starts at the origin, so the end point alone sets its length and direction.
    ''' </summary>
    Private Shared Function NewBeam(profile As String, x2 As Double, y2 As Double, z2 As Double, Optional rotation As Double = 0) As Beam
        Dim b As New Beam With {.StartPoint = New Point(0, 0, 0), .EndPoint = New Point(x2, y2, z2)}
        b.Profile.ProfileString = profile
        b.Position.RotationOffset = rotation
        Return b
    End Function

    ''' <summary>
    ''' Three contour points make two straight segments, (0,0,0) to (5000,0,0) and (5000,0,0) to
    ''' (5000,4000,0).
    ''' </summary>
    Private Shared Function NewPolyBeam() As PolyBeam
        Dim pb As New PolyBeam With {.Name = "PB"}
        pb.Profile.ProfileString = "300*200"
        pb.Material.MaterialString = "S275"
        pb.Position.Depth = Position.DepthEnum.FRONT
        For Each p In {New Point(0, 0, 0), New Point(5000, 0, 0), New Point(5000, 4000, 0)}
            pb.Contour.AddContourPoint(New ContourPoint(p, New Chamfer()))
        Next
        Return pb
    End Function

    Private Shared Sub AssertInfoPoint(p As sInfo_Point, x As Double, y As Double, z As Double)
        Assert.Equal({x, y, z}, {p.X, p.Y, p.Z})
    End Sub

    <Fact>
    Public Sub J14a_BimColumnBecomesFrameRecord()
        ' Record coordinates are a tenth of the BIM ones, so the 3000 column top becomes Z 300,
        ' while the rotation offset of 30 is kept as LocalAxes.Angle.
        Dim beam = NewBeam("400*400", 0, 0, 3000, 30)
        For Each r In {Assert.Single(CLASS_TEKLA_TO_MILEZA.GET_LISTOF_COLUMNS(New List(Of Beam) From {beam})),
                       CLASS_TEKLA_TO_MILEZA.Get_InfoFrame_From_TeklaColumn(beam)}
            Assert.Equal("400*400", r.Section)
            AssertInfoPoint(r.P1_, 0, 0, 0)
            AssertInfoPoint(r.P2_, 0, 0, 300)
            Assert.Equal(30.0, r.LocalAxes.Angle)
        Next
    End Sub

    <Fact>
    Public Sub J14b_PolyBeamGivesOneRecordPerSegment()
        Dim records = CLASS_TEKLA_TO_MILEZA.GET_LISTOF_POLYBEAMS(NewPolyBeam())
        Assert.Equal(2, records.Count)
        Assert.All(records, Sub(r) Assert.Equal("300*200", r.Section))
        ' The shared contour point at 5000 is the end of segment 1 and the start of segment 2,
        ' both at 500.
        AssertInfoPoint(records(0).P2_, 500, 0, 0)
        AssertInfoPoint(records(1).P1_, 500, 0, 0)
        AssertInfoPoint(records(1).P2_, 500, 400, 0)
    End Sub

    <Fact>
    Public Sub J14c_SlabBecomesFloorRecord()
        Dim plate As New ContourPlate
        plate.Profile.ProfileString = "200"
        plate.Material.MaterialString = "C25"
        For Each p In {New Point(0, 0, 3000), New Point(6000, 0, 3000), New Point(6000, 6000, 3000), New Point(0, 6000, 3000)}
            plate.Contour.AddContourPoint(New ContourPoint(p, New Chamfer()))
        Next
        Dim f = Assert.Single(CLASS_TEKLA_TO_MILEZA.GET_LISTOF_FLOORS(New List(Of ContourPlate) From {plate}))
        Assert.Equal({0.0, 600.0, 600.0, 0.0}, f.X)
        Assert.Equal({0.0, 0.0, 600.0, 600.0}, f.Y)
        Assert.Equal({300.0, 300.0, 300.0, 300.0}, f.Z)
        ' Profile "200" becomes section name "ts_200_mm" and thickness 20, a tenth of the profile
        ' value.
        Assert.Equal("ts_200_mm", f.Section)
        Assert.Equal(20.0, f.SectionProperty.thickness)
        Assert.Equal("C25", f.SectionProperty.matprop)
    End Sub

    <Fact>
    Public Sub J14d_SubclassConvertsMaterialsAndColumnsThroughItsTables()
        ' The index gives names M0 to M4 and densities 1000 to 1004; STEELCOLDFORMED comes back as
        ' NoDesign.
        Dim items = {MaterialItem.MaterialItemTypeEnum.CONCRETE, MaterialItem.MaterialItemTypeEnum.STEEL, MaterialItem.MaterialItemTypeEnum.REBAR,
                     MaterialItem.MaterialItemTypeEnum.STEELCOLDFORMED, MaterialItem.MaterialItemTypeEnum.Aluminum}.
            Select(Function(t, i) New MaterialItem With {.MaterialName = "M" & i, .Type = t, .ProfileDensity = 1000 + i}).ToList()
        Dim c40 = FilledReader(Linked()).dic_Frame("C40X40")
        ' Maps profile "400*400" to the example model's C40X40 section, so the column takes that
        ' section's name and its T3 of 40.
        Dim reader As New TableTeklaReader(New SortedDictionary(Of String, sInfo_Section_Frame) From {{"400*400", c40}})

        Dim all = reader.Get_ListOf_sInfo_Materials_From_LofMaterialITem(items)
        Assert.Equal({"Concrete", "Steel", "Rebar", "NoDesign", "Aluminum"}, all.Select(Function(m) m.mattype.ToString))
        Assert.Equal({1000.0, 1001.0, 1002.0, 1003.0, 1004.0}, all.Select(Function(m) m.Density))
        Assert.Equal({"M0"}, reader.Get_ListOf_sInfo_Materials_From_LofMaterialITem_Concr(items).Select(Function(m) m.Name))
        Assert.Equal({"M1"}, reader.Get_ListOf_sInfo_Materials_From_LofMaterialITem_Steel(items).Select(Function(m) m.Name))
        Assert.Equal({"M2"}, reader.Get_ListOf_sInfo_Materials_From_LofMaterialITem_Rebar(items).Select(Function(m) m.Name))

        Dim r = reader.Get_InfoFrame_From_TeklaColumn(NewBeam("400*400", 0, 0, 3000, 30))
        Assert.Equal("C40X40", r.Section)
        Assert.Equal(40.0, r.SectionProperty.T3)
        AssertInfoPoint(r.P2_, 0, 0, 300)
        Assert.Equal(30.0, r.LocalAxes.Angle)
    End Sub

    <Fact>
    Public Sub J14d_MissingTypeOrProfileThrows()
        Dim reader As New TableTeklaReader(New SortedDictionary(Of String, sInfo_Section_Frame))
        Dim timber As New List(Of MaterialItem) From {New MaterialItem With {.Type = MaterialItem.MaterialItemTypeEnum.TIMBER}}
        ' TIMBER has no material type to map to, and the lookup throws KeyNotFoundException.
        Assert.Throws(Of KeyNotFoundException)(Sub() reader.Get_ListOf_sInfo_Materials_From_LofMaterialITem(timber))
        Assert.Throws(Of KeyNotFoundException)(Sub() reader.Get_InfoFrame_From_TeklaColumn(NewBeam("500*500", 0, 0, 3000)))
    End Sub

    <Fact>
    Public Sub J21a_StepBeamBecomesWallRecord()
        ' Height 300 comes from profile height 6000, and thickness 20 from 200; the end point 5000
        ' becomes 500, and P3 and P4 lie that 300 height above P2 and P1.
        Dim w = Assert.Single(CLASS_TEKLA_TO_MILEZA.GET_LISTOF_HELIX_STEP(New List(Of Beam) From {NewBeam("6000.00*200.00", 5000, 0, 0)}))
        Assert.Equal(300.0, w.Wall_H)
        Assert.Equal(20.0, w.Wall_tw)
        AssertInfoPoint(w.P1, 0, 0, 0)
        AssertInfoPoint(w.P2, 500, 0, 0)
        AssertInfoPoint(w.P3, 500, 0, 300)
        AssertInfoPoint(w.P4, 0, 0, 300)
    End Sub

    <Fact>
    Public Sub ProfileHeightTakesTheFactorAndThicknessATenth()
        ' With factor 0.5, 3000 gives 150, the same as 3000 × 0.5 / 10, while the thickness 200
        ' simply gives 20.
        Dim p = New sInfo_AreaWalls().translate_teklaProfile_toMilezaProfile("3000*200", 0.5)
        Assert.Equal({150.0, 20.0}, {p.H, p.Tw})
        ' Each coordinate is divided by 10 and then its delta added: 1000/10 + 5 = 105, 20/10 - 1
        ' = 1, 30/10 + 300 = 303.
        AssertInfoPoint(New sInfo_Point().ToSinfoPoint_delta(New Point(1000, 20, 30), 5, -1, 300), 105, 1, 303)
    End Sub

    <Fact>
    Public Sub J21b_WallRecordsBecomeHelixPanels()
        UseBim("one-beam")
        Dim wall As New sInfo_AreaWalls With {.Name = "W1", .Label = "W1", .Story = "Story1", .GUID = "g1", .Wall_H = 300,
            .P1 = New sInfo_Point, .P2 = New sInfo_Point With {.X = 500}, .SectionProperty = New sInfo_AreaSection With {.thickness = 20, .matprop = "C25"}}
        Dim walls As New List(Of sInfo_AreaWalls) From {wall}

        ' The panel is built but not inserted, so its ID is 0; height 300 and thickness 20 turn
        ' into profile "6000.00*200.00", and X runs 0 to 5000, ten times the record's 0 to 500.
        Dim panel = Assert.Single(CLASS_TEKLA_TO_MILEZA.GET_LISTOF_WALLS_HELIX(walls))
        Assert.Equal(0, panel.Identifier.ID)
        Assert.Equal({"PANEL", "ETABS-WALL:W1Story1", "g1", "MIDDLE", "6000.00*200.00", "C25", "CAST_IN_PLACE"},
                     {panel.Type.ToString, panel.Name, panel.Finish, panel.Position.Depth.ToString, panel.Profile.ProfileString, panel.Material.MaterialString, panel.CastUnitType.ToString})
        Assert.Equal({0.0, 5000.0}, {panel.StartPoint.X, panel.EndPoint.X})

        ' The BIM file is written only at CommitChanges, after both calls below; between them they
        ' leave two panels for W1.
        Dim model As New Model()
        cWrite_Tekla2019.Get_ListOf_HelixWalls_From_InfoAreaWall(walls)
        Dim areas As New sDB_Areas With {.L_AreaWall = walls}
        areas.ToListof_TeklaWalls_HELIX()
        model.CommitChanges()
        Dim panels = Bim()("Parts").Where(Function(p) CStr(p("Type")) = "PANEL").ToList()
        Assert.Equal(2, panels.Count)
        For Each p In panels
            Assert.Equal({"EC:W1:W1:Story1", "MILEZA-BIM-LINK", "MIDDLE", "6000.00*200.00"}, {CStr(p("Name")), CStr(p("Finish")), CStr(p("Position")("Depth")), CStr(p("Profile"))})
            Dim tags = p("UserProperties")
            ' Each inserted panel carries tags naming the link, the ETABS GUID g1 and its own BIM
            ' GUID.
            Assert.Equal({"MILEZA-BIM-LINK", "ETABSV17", "PARTNER-3D", "g1", CStr(p("Identifier")("GUID"))},
                         {"ID_SOFT", "ID_ZENLELIX", "ID_ZENLELIX_3D", "ID_GUID_ETABS", "ID_GUID_TEKLA"}.Select(Function(k) CStr(tags(k))))
            Assert.NotNull(tags("ID_DVLPR"))
        Next

        ' The step wall read from the linked analysis model runs from (0, 600, 0) up to (600, 600,
        ' 300).
        Dim stepWall = Assert.Single(New sDB_Areas With {.elementsname = {"W1"}}.ToListof_InfoBase_WallsSTEP(Linked()))
        AssertInfoPoint(stepWall.P1, 0, 600, 0)
        AssertInfoPoint(stepWall.P3, 600, 600, 300)
        Assert.Equal({"MURO25", "25"}, {stepWall.section, stepWall.SectionProperty.thickness.ToString})

        Dim frame As New sInfo_FrameBase
        ' The beam's profile "P200" is read as section "P20", and its points are scaled to a tenth
        ' as for columns.
        frame.SetValues_FromTeklaBeamsTEP(NewBeam("P200", 0, 0, 3000))
        Assert.Equal("P20", frame.Section)
        AssertInfoPoint(frame.P1_, 0, 0, 0)
        AssertInfoPoint(frame.P2_, 0, 0, 300)
    End Sub

    <Fact>
    Public Sub J22_PointArraysAndPolyBeamSegments()
        ' The parallel arrays must match numberofnames; the round trip below must give back the
        ' same names and coordinates.
        Dim db As New sDB_Points With {.numberofnames = 3, .P_names = {"a", "b", "c"}, .X = {1, 2, 3}, .Y = {4, 5, 6}, .Z = {7, 8, 9}}
        Dim points = cTool_BIMLINKV21.cType_sDB_Point_to_ListOfPoints(db)
        Assert.Equal({"a", "b", "c"}, points.Select(Function(p) p.name))
        AssertInfoPoint(points(1), 2, 5, 8)
        Dim back = cTool_BIMLINKV21.cType_LisOfPoint_to_sDB_Point(points)
        Assert.Equal(3, back.numberofnames)
        Assert.Equal(db.P_names, back.P_names)
        Assert.Equal({db.X, db.Y, db.Z}, {back.X, back.Y, back.Z})

        ' Both tools split the polybeam into one beam per segment, named PB-1 and PB-2, with its
        ' profile, material and depth; the beams are not inserted (ID 0), and their coordinates
        ' stay unscaled.
        For Each beams In {cTool_TKV19.TEKLA_Transfor_PolyBeam_to_BeamsArray(NewPolyBeam()), cTool_TKV19.TEKLA_Transfor_nBEAMS_TO_PolyBeam(NewPolyBeam())}
            Assert.Equal({"PB-1", "PB-2"}, beams.Select(Function(b) b.Name))
            Assert.All(beams, Sub(b)
                                  Assert.Equal({"300*200", "S275", "FRONT"}, {b.Profile.ProfileString, b.Material.MaterialString, b.Position.Depth.ToString})
                                  Assert.Equal(0, b.Identifier.ID)
                              End Sub)
            Assert.Equal({0.0, 5000.0, 5000.0, 5000.0}, {beams(0).StartPoint.X, beams(0).EndPoint.X, beams(1).StartPoint.X, beams(1).EndPoint.X})
            Assert.Equal(4000.0, beams(1).EndPoint.Y)
        Next
    End Sub
End Class

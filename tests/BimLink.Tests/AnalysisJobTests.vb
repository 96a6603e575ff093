Imports OBRAVEL.MILEZA.BIMLINK.CONVERTERS
Imports OBRAVEL.MILEZA.BIMLINK.INFO
Imports OBRAVEL.MILEZA.BIMLINK.INFO_STRUCTURES
Imports OBRAVEL.MILEZA.BIMLINK.LINKS
Imports OBRAVEL.MILEZA.BIMLINK.READERS
Imports OBRAVEL.MILEZA.BIMLINK.READERS.ZENLELIX
Imports OBRAVEL.MILEZA.BIMLINK.TESTERS
Imports ETABSv17

''' <summary>The writer's derived class, which sets the model that cWrite_Etabs leaves to it.</summary>
Public Class ModelEtabsWriter
    Inherits cWrite_Etabs

    Public Sub New(model As cSapModel)
        ' Every writer call in these tests goes to the model stored here, so it must be set before
        ' InsertToModel or any rebar setter runs.
        csimodel = model
    End Sub
End Class

''' <summary>
''' Jobs 003-J15 (records to analysis objects), J16 (section rebar), J19 (model bootstrap) and
''' J20 (inspection helpers), on the example analysis model.
''' </summary>
Public Class AnalysisJobTests
    Inherits HostTest

    ''' <summary>
    ''' Pattern 1 is the value SetRebarColumn_Rectangular accepts; J16a_WrongPatternChangesNothing
    ''' relies on SetRebarColumn_Circular refusing this same value with -1.
    ''' </summary>
    Private Shared ReadOnly ColumnRebar As New cWrite_Etabs.sInfo_RebarColumn With {
        .Name = "C40X40", .MatPropLong = "A630", .MatPropConfine = "A630", .Pattern = 1, .ConfineType = 1, .Cover = 4,
        .NumberCBars = 4, .NumberR3Bars = 3, .NumberR2Bars = 3, .RebarSize = "20", .TieSize = "10", .TieSpacingLongit = 15,
        .Number2DirTieBars = 2, .Number3DirTieBars = 3}

    Private Function Section(name As String) As JToken
        ' Single throws if the analysis file has no frame section of that name or has more than
        ' one.
        Return Analysis()("FrameSections").Single(Function(s) CStr(s("Name")) = name)
    End Function

    ''' <summary>The new objects of J15: a frame on C1's ends, a floor on F1's points and a wall on W1's.</summary>
    Private Sub AssertInsertedCopies()
        ' Checks that the three inserts in J15a and J15b produce the same result, whichever writer
        ' did them.
        Dim model = Analysis()
        Dim frame = model("Frames").Last()
        Assert.Equal({"1", "2", "C40X40", "Column"}, {CStr(frame("Point1")), CStr(frame("Point2")), CStr(frame("Section")), CStr(frame("Orientation"))})
        ' Skips the two areas the example model starts with, so only the inserted floor and wall
        ' are compared.
        Dim areas = model("Areas").Skip(2).ToList()
        Assert.Equal({"LOSA20 Floor 2 3 5 6", "MURO25 Wall 7 8 5 6"},
                     areas.Select(Function(a) $"{a("Section")} {a("Orientation")} {String.Join(" ", a("Points"))}"))
        ' The point count stays at the 8 points the example model already has, so the copies are
        ' drawn on existing points.
        Assert.Equal(8, model("Points").Count())
    End Sub

    <Fact>
    Public Sub J15a_ReaderRecordsInsertedThroughSharedWriter()
        Dim model = Linked()
        Dim r = FilledReader(model)
        ' The shared InsertToModel has an overload for each record kind (frame, floor, wall), and
        ' each returns 0 here.
        Assert.Equal(0, CLASS_MILEZA_TO_ETABS.InsertToModel(model, r.dic_model_Frames("C1")))
        Assert.Equal(0, CLASS_MILEZA_TO_ETABS.InsertToModel(model, r.dic_model_Floors("F1")))
        Assert.Equal(0, CLASS_MILEZA_TO_ETABS.InsertToModel(model, r.dic_model_Walls("W1")))
        AssertInsertedCopies()
    End Sub

    <Fact>
    Public Sub J15b_ReaderRecordsInsertedThroughBaseWriter()
        Dim model = Linked()
        Dim r = FilledReader(model)
        Dim w As New ModelEtabsWriter(model)
        ' The list overload returns -1 even though the frame is inserted, as AssertInsertedCopies
        ' shows; the status checked after each insert is callresult, which stays 0.
        Assert.Equal(-1, w.InsertToModel(New List(Of sInfo_FrameBase) From {r.dic_model_Frames("C1")}))
        Assert.Equal(0, w.callresult)
        w.InsertToModel(r.dic_model_Floors("F1"))
        Assert.Equal(0, w.callresult)
        w.InsertToModel(r.dic_model_Walls("W1"))
        Assert.Equal(0, w.callresult)
        AssertInsertedCopies()
    End Sub

    <Fact>
    Public Sub J16a_J16c_ColumnRebarIsSetAndReadBack()
        ' The circular section D50 is added to the analysis file before Linked(), as every edit in
        ' these tests is, so the linked model already holds it.
        EditAnalysis(Sub(m) CType(m("FrameSections"), JArray).Add(JObject.FromObject(New With {.Name = "D50", .Type = "Circle", .Material = "C25", .T3 = 50})))
        Dim model = Linked()
        Dim w As New ModelEtabsWriter(model)
        Assert.Equal(0, w.SetRebarColumn_Rectangular(ColumnRebar))
        ' Changes Name to D50 and Pattern to 2, the pattern the circular setter accepts.
        Dim circular = ColumnRebar
        circular.Name = "D50"
        circular.Pattern = 2
        Assert.Equal(0, w.SetRebarColumn_Circular(circular))

        Dim stored = Section("C40X40")
        ' Storing column rebar sets RebarType to 1 on the section, and the Column object keeps the
        ' values given in ColumnRebar.
        Assert.Equal(1, CInt(stored("RebarType")))
        ' LongitRebarArea is checked as 3.14 even though ColumnRebar sets no area.
        Assert.Equal({"1", "4", "4", "3", "3", "20", "10", "15", "2", "3", "3.14"},
                     {"Pattern", "Cover", "NumberCBars", "NumberR3Bars", "NumberR2Bars", "RebarSize", "TieSize", "TieSpacingLongit", "Number2DirTieBars", "Number3DirTieBars", "LongitRebarArea"}.
                     Select(Function(k) CStr(stored("Column")(k))))
        Assert.Equal(2, CInt(Section("D50")("Column")("Pattern")))

        ' The writer's own reader and a separate cRead_ETABSV17 on the same model must return
        ' identical rebar data; LongitCornerRebarSize comes back equal to RebarSize.
        For Each read In {w.GetRebarColumn_01("C40X40"), New cRead_ETABSV17(model).GetRebarColumn_01("C40X40")}
            Assert.Equal({"A630", "20", "20", "10"}, {read.MatPropLong, read.RebarSize, read.LongitCornerRebarSize, read.TieSize})
            Assert.Equal({1, 1, 4, 3, 3, 2, 3}, {read.Pattern, read.ConfineType, read.NumberCBars, read.NumberR3Bars, read.NumberR2Bars, read.Number2DirTieBars, read.Number3DirTieBars})
            Assert.Equal({4.0, 15.0, 3.14}, {read.Cover, read.TieSpacingLongit, read.LongitRebarArea})
        Next
        Assert.Equal(0, w.callresult)
    End Sub

    <Fact>
    Public Sub J16a_WrongPatternChangesNothing()
        ' A text snapshot of the whole analysis file, so the comparison after the two refused
        ' calls proves that nothing was written.
        Dim before = Analysis().ToString()
        Dim circlePattern = ColumnRebar
        circlePattern.Pattern = 2
        Dim w As New ModelEtabsWriter(Linked())
        ' Each setter checks Pattern first: 2 is refused by the rectangular setter and 1 by the
        ' circular one, both with -1.
        Assert.Equal(-1, w.SetRebarColumn_Rectangular(circlePattern))
        Assert.Equal(-1, w.SetRebarColumn_Circular(ColumnRebar))
        Assert.Equal(before, Analysis().ToString())
        ' Nothing was stored, so reading C40X40's column rebar leaves callresult at 1, against 0
        ' after the successful sets in J16a_J16c.
        w.GetRebarColumn_01("C40X40")
        Assert.Equal(1, w.callresult)
    End Sub

    <Fact>
    Public Sub J16b_BeamRebarOnBeamSection()
        ' Marks the second frame section, V30X60, with RebarType 2 before SetRebarBeam is called
        ' on it.
        EditAnalysis(Sub(m) m("FrameSections")(1)("RebarType") = 2)
        Dim w As New ModelEtabsWriter(Linked())
        Assert.Equal(0, w.SetRebarBeam(New cWrite_Etabs.sInfo_RebarBeam With {.Name = "V30X60", .MatPropLong = "A630", .MatPropConfine = "A630",
            .CoverTop = 0.05, .CoverBot = 0.06, .TopLeftArea = 1.1, .TopRightArea = 2.2, .BotLeftArea = 3.3, .BotRightArea = 4.4}))
        Dim beam = Section("V30X60")("Beam")
        Assert.Equal({0.05, 0.06, 1.1, 2.2, 3.3, 4.4}, {"CoverTop", "CoverBot", "TopLeftArea", "TopRightArea", "BotLeftArea", "BotRightArea"}.Select(Function(k) CDbl(beam(k))))
    End Sub

    <Fact>
    Public Sub J19a_EtabsBootstrapModels()
        Dim model = Linked()
        ' The tester returns -1 yet still builds the model checked below, in kgf_mm_C units.
        Assert.Equal(-1, CLASS_TESTERS_ETABS.Test_30_Floors_GridOnly(model))
        Dim file = Analysis()
        Assert.Equal("kgf_mm_C", CStr(file("Units")))
        Dim stories = file("Stories").ToList()
        Assert.Equal(30, stories.Count)
        ' The first storey sits at 4500 and every later one is 3600 higher: 4500 + 3600 = 8100 and
        ' 4500 + 29 × 3600 = 108900.
        Assert.Equal({4500.0, 8100.0, 108900.0}, {CDbl(stories(0)("Elevation")), CDbl(stories(1)("Elevation")), CDbl(stories(29)("Elevation"))})
        Dim g1 = file("GridSystems")(0)
        Assert.Equal("G1", CStr(g1("Name")))
        Assert.Equal({0.0, 6000.0, 54000.0}, {0, 1, 9}.Select(Function(i) CDbl(g1("X")(i)("Ordinate"))))
        Assert.Equal(10, g1("X").Count())
        Assert.Equal({"1", "6"}, {CStr(g1("Y")(0)("Id")), CStr(g1("Y")(5)("Id"))})
        Assert.Equal(35000.0, CDbl(g1("Y")(5)("Ordinate")))
        Dim csys = file("GridSystems")(1)
        ' The second grid system, Csys1, is offset by 1000 in X and Y, with no rotation.
        Assert.Equal({"Csys1", "1000", "1000", "0"}, {"Name", "Xo", "Yo", "RZ"}.Select(Function(k) CStr(csys(k))))

        ' Test_New_Blank removes every storey but keeps Csys1 as the only grid system.
        CLASS_TESTERS_ETABS.Test_New_Blank(model)
        file = Analysis()
        Assert.Empty(file("Stories"))
        Assert.Equal({"Csys1"}, file("GridSystems").Select(Function(g) CStr(g("Name"))))

        ' Draws one brace between new points (1, 2, 3) and (5, 6, 7), which become points 1 and 2.
        CLASS_TESTERS_ETABS.Test_Draw_New_Frame(model)
        file = Analysis()
        Dim frame = Assert.Single(file("Frames"))
        AssertPoint(file("Points")(0), 1, 2, 3)
        AssertPoint(file("Points")(1), 5, 6, 7)
        Assert.Equal({"1", "2", "Brace"}, {CStr(frame("Point1")), CStr(frame("Point2")), CStr(frame("Orientation"))})
    End Sub

    <Fact>
    Public Sub J19b_SapBootstrapModels()
        Dim oapi As SAP2000v1.cOAPI = Nothing, model As SAP2000v1.cSapModel = Nothing
        ' The same tester functions also accept a SAP2000 model from the link helper, and they
        ' write a different file layout (Points, Frames, CoordSystems).
        CLASS_MILEZA_LINKS_X.tryToLinkTo_ZENLELIX_SAP2000(True, oapi, model)
        Assert.Equal(-1, CLASS_TESTERS_ETABS.Test_30_Floors_GridOnly(model))
        Dim file = Analysis()
        Assert.Equal(2387, file("Points").Count())
        ' The counts agree with 77 plan points on 31 levels: 77 × 31 = 2387 points and 77 × 30 =
        ' 2310 columns, one per plan point per storey.
        Assert.Equal(77, file("Points").Count(Function(p) p("Restraint").All(Function(r) CBool(r))))
        Assert.Equal(2310, file("Frames").Count(Function(f) CStr(f("Orientation")) = "Column"))
        Assert.Equal(4080, file("Frames").Count(Function(f) CStr(f("Orientation")) = "Beam"))
        Assert.Equal({"CSys1", "1000", "1000", "0"}, {"Name", "X", "Y", "Z"}.Select(Function(k) CStr(file("CoordSystems")(0)(k))))

        CLASS_TESTERS_ETABS.Test_New_Blank(model)
        file = Analysis()
        Assert.Empty(file("Points"))
        Assert.Equal("CSys1", CStr(Assert.Single(file("CoordSystems"))("Name")))

        CLASS_TESTERS_ETABS.Test_Draw_New_Frame(model)
        Assert.Single(Analysis()("Frames"))

        ' Test_New_Material adds exactly one concrete material.
        CLASS_TESTERS_ETABS.Test_New_Material(model)
        Dim m = Assert.Single(Analysis()("Materials"))
        Assert.Equal({"FC3000_NormalWeight", "Concrete"}, {CStr(m("Name")), CStr(m("Type"))})
    End Sub

    <Fact>
    Public Sub J20a_AreaPointsListedInGrid()
        Dim model = Linked()
        ' The ETABS and ETABSV17 listers are run through identical checks, so they must fill the
        ' grid the same way.
        Dim listers As Func(Of DataGridView, eAreaDesignOrientation, Integer)() = {
            Function(g, o) cRead_ETABS.Test_Read_DB_info_Aeas(model, g, o), Function(g, o) CLASS_ETABSV17_TO_MILEZA.Test_Read_DB_info_Aeas(model, g, o)}
        For Each list In listers
            ' With AllowUserToAddRows off, Rows.Count counts only filled rows and not the new-row
            ' placeholder; twelve columns take the twelve values of each row.
            Dim all As New DataGridView With {.ColumnCount = 12, .AllowUserToAddRows = False}
            ' Orientation Other lists every area point: 8 rows, one for each of F1's and W1's four
            ' points.
            Assert.Equal(0, list(all, eAreaDesignOrientation.Other))
            Assert.Equal(8, all.Rows.Count)
            Assert.Equal({"1", "F1", "Floor", "0", "3", "2", "0", "0", "300", "F1", "Story1", "LOSA20"},
                         all.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)))
            Dim walls As New DataGridView With {.ColumnCount = 12, .AllowUserToAddRows = False}
            ' The Wall filter keeps only W1's points, listed as 5, 6, 7, 8 rather than in W1's own
            ' order 7, 8, 5, 6.
            list(walls, eAreaDesignOrientation.Wall)
            Assert.Equal({"5", "6", "7", "8"}, walls.Rows.Cast(Of DataGridViewRow).Select(Function(row) CStr(row.Cells(0).Value)))
            ' Cell 1 holds the area name and cell 11 the section name.
            Assert.Equal({"W1", "MURO25"}, {CStr(walls.Rows(0).Cells(1).Value), CStr(walls.Rows(3).Cells(11).Value)})
        Next
    End Sub

    <Fact>
    Public Sub J20b_AreaFramePointReaders()
        Dim model = Linked()
        Dim f1 = Assert.Single(CLASS_ETABSV17_TO_MILEZA.GET_INFO_AREA_FLOOR(model, {"F1"}))
        Assert.Equal({"2", "3", "5", "6"}, f1.listPoints.Select(Function(p) p.name))
        Assert.Equal({"LOSA20", "LOSA20", "C25"}, {f1.Section, f1.SectionProperty.name, f1.SectionProperty.matprop})
        Assert.Equal(20.0, f1.SectionProperty.thickness)
        Assert.Equal(eAreaDesignOrientation.Floor, f1.AreaDesignOrientation)

        ' The list reader and the single-area reader must give W1 the same points, in W1's order,
        ' and the same section.
        For Each w1 In {Assert.Single(CLASS_ETABSV17_TO_MILEZA.GET_INFO_AREA_WALL(model, {"W1"})), CLASS_ETABSV17_TO_MILEZA.Test_Read_Area_info(model, "W1")}
            Assert.Equal({"7", "8", "5", "6"}, w1.Points.Select(Function(p) p.name))
            Assert.Equal({"MURO25", "25"}, {w1.SectionProperty.name, CStr(w1.SectionProperty.thickness)})
        Next

        Dim c1 = Assert.Single(CLASS_ETABSV17_TO_MILEZA.Test_Read_Frame_info(model, {"C1"}))
        ' C1's top end is at Z 300, with an insertion offset of -1.5 in off_1(1) and cardinal
        ' point 10.
        Assert.Equal({300.0, -1.5}, {c1.P2_.Z, c1.InsertionPoint.off_1(1)})
        Assert.Equal(10, CInt(c1.InsertionPoint.CardinalPoint))
        Dim b1 = Assert.Single(CLASS_ETABSV17_TO_MILEZA.Test_Read_Frame_info(model, {"B1"}))
        Assert.Equal({20.0, 25.0}, {b1.Rigidity.L1, b1.Rigidity.L2})

        Assert.Equal(600.0, Assert.Single(CLASS_ETABSV17_TO_MILEZA.Test_Read_Point_info(model, {"3"})).X)
        Assert.Equal(600.0, CLASS_ETABSV17_TO_MILEZA.Get_Info_Points_SHELL(model, "F1")(2).Y)
        Assert.Equal(25.0, CLASS_ETABSV17_TO_MILEZA.Get_Info_Section_Wall(model, "MURO25").thickness)
    End Sub

    <Fact>
    Public Sub J20c_SelectionFilters()
        ' Adds point "1" to the selection so the object-type filter is shown to leave it out: type
        ' 2 returns only the three frames.
        EditAnalysis(Sub(m) CType(m("Selection"), JArray).Add(JObject.FromObject(New With {.Type = 1, .Name = "1"})))
        Dim model = Linked()
        Assert.Equal({"C1", "B1", "D1"}, CLASS_ETABSV17_TO_MILEZA.Test_SelectedObjects_ByObjectType(model, 2))
        Dim oapi As SAP2000v1.cOAPI = Nothing, sap As SAP2000v1.cSapModel = Nothing
        ' The same filter accepts a SAP2000 model and gives the same frames.
        CLASS_MILEZA_LINKS_X.tryToLinkTo_ZENLELIX_SAP2000(True, oapi, sap)
        Assert.Equal({"C1", "B1", "D1"}, CLASS_ETABSV17_TO_MILEZA.Test_SelectedObjects_ByObjectType(sap, 2))
        ' Frames, areas and a point are mixed so each type filter is shown to keep only its own
        ' kind.
        Dim all As New List(Of String) From {"C1", "B1", "D1", "F1", "W1", "1"}
        Assert.Equal({"B1"}, CLASS_ETABSV17_TO_MILEZA.Test_SelectedObjects_ByFrameType(model, all, eFrameDesignOrientation.Beam))
        Assert.Equal({"F1"}, CLASS_ETABSV17_TO_MILEZA.Test_SelectedObjects_ByAreaType(model, all, eAreaDesignOrientation.Floor))

        Assert.Equal({"W1"}, CLASS_ETABSV17_TO_MILEZA.Test_Select_WALLS(model).elementsname)
        Assert.Equal({"F1"}, CLASS_ETABSV17_TO_MILEZA.Test_Select_FLOORS(model).elementsname)
        ' No area in the example model is a null area, so the result is empty.
        Assert.Empty(CLASS_ETABSV17_TO_MILEZA.Test_Select_NULL_AREAS(model).elementsname)

        Assert.Equal({"C1"}, New sDB_Frames().To_Frames_Type_cols(model).elementsname)
        Assert.Equal({"B1"}, New sDB_Frames().To_Frames_Type_beams(model).elementsname)
        Assert.Equal({"D1"}, New sDB_Frames().To_Frames_Type_braces(model).elementsname)
        Assert.Equal({"F1"}, New sDB_Areas().To_Areas_Type_Floors(model).elementsname)
        ' The wall set can be filtered again by orientation and still gives W1.
        Dim walls = New sDB_Areas().To_Areas_Type_Walls(model)
        Assert.Equal({"W1"}, walls.elementsname)
        Assert.Equal({"W1"}, walls.get_areas_filter_by_AreaDesignOrientation(eAreaDesignOrientation.Wall).elementsname)
    End Sub

    <Fact>
    Public Sub J20c_EmptySelectionGivesNothing()
        ' With the selection emptied, the filter returns no names instead of failing.
        EditAnalysis(Sub(m) m("Selection") = New JArray())
        Assert.Empty(CLASS_ETABSV17_TO_MILEZA.Test_SelectedObjects_ByObjectType(Linked(), 2))
    End Sub

    <Fact>
    Public Sub J20d_SharedReadersAndLookups()
        ' Adds a ribbed and a waffle section so the two slab readers can be checked field by
        ' field; the waffle's RibSpacing and RibSpacing2 come back as RibSpacingDir1 and
        ' RibSpacingDir2.
        EditAnalysis(Sub(m) CType(m("AreaSections"), JArray).Merge(New JArray(
            JObject.FromObject(New With {.Name = "RIB", .SlabType = "Ribbed", .Material = "C25", .OverallDepth = 30, .SlabThickness = 5, .StemWidthTop = 12, .StemWidthBot = 10, .RibSpacing = 60, .RibsParallelTo = 1}),
            JObject.FromObject(New With {.Name = "WAF", .SlabType = "Waffle", .Material = "C25", .OverallDepth = 35, .SlabThickness = 6, .StemWidthTop = 14, .StemWidthBot = 11, .RibSpacing = 70, .RibSpacing2 = 80}))))
        Dim model = Linked()
        Assert.Equal({"1", "2"}, CLASS_ETABS_TO_MILEZA.Get_Info_Points_FRAME(model, "C1").Select(Function(p) p.name))
        Assert.Equal(600.0, CLASS_ETABS_TO_MILEZA.Get_Info_Points_SHELL(model, "W1")(1).X)
        Assert.Equal(300.0, Assert.Single(CLASS_ETABS_TO_MILEZA.Get_Info_Points_POINTS(model, {"5"})).Z)
        Assert.Equal({25.0, 20.0}, {CLASS_ETABS_TO_MILEZA.Get_Info_Section_Wall(model, "MURO25").thickness, CLASS_ETABS_TO_MILEZA.Get_Info_Section_Slab(model, "LOSA20").thickness})
        Assert.Equal({"C25"}, CLASS_ETABS_TO_MILEZA.Get_Info_Section_Wall(model, {"MURO25"}).Select(Function(s) s.matprop))
        Assert.Equal({20.0}, CLASS_ETABS_TO_MILEZA.Get_Info_Section_Slab(model, {"LOSA20"}).Select(Function(s) s.thickness))
        ' The same readers also take a SAP2000v20 model obtained through its Helper, and must give
        ' the same values.
        Dim v20 = New SAP2000v20.Helper().GetObject("SAP2000v20.OAPI").SapModel
        Assert.Equal({25.0, 20.0}, {CLASS_ETABS_TO_MILEZA.Get_Info_Section_Wall(v20, "MURO25").thickness, CLASS_ETABS_TO_MILEZA.Get_Info_Section_Slab(v20, "LOSA20").thickness})
        Assert.Equal(4, CLASS_ETABS_TO_MILEZA.Get_Info_Points_SHELL(v20, "F1").Count)
        Dim rib = CLASS_ETABS_TO_MILEZA.Get_Info_Section_Slab_Ribbed(model, "RIB")
        Assert.Equal({30.0, 5.0, 12.0, 10.0, 60.0, 1.0}, {rib.OverallDepth, rib.SlabThickness, rib.StemWidthTop, rib.StemWidthBot, rib.RibSpacing, rib.RibsParallelTo})
        Dim waf = CLASS_ETABS_TO_MILEZA.Get_Info_Section_Slab_Waffle(model, "WAF")
        Assert.Equal({35.0, 6.0, 14.0, 11.0, 70.0, 80.0}, {waf.OverallDepth, waf.SlabThickness, waf.StemWidthTop, waf.StemWidthBot, waf.RibSpacingDir1, waf.RibSpacingDir2})
        Assert.Equal({"C25", "S275", "A630"}, {CLASS_ETABS_TO_MILEZA.Get_Info_Materials_Concr(model), CLASS_ETABS_TO_MILEZA.Get_Info_Materials_Steel(model), CLASS_ETABS_TO_MILEZA.Get_Info_Materials_Rebar(model)}.Select(Function(d) Assert.Single(d.elementsname)))
        Assert.Equal({"C25", "S275", "A630"}, {cETABSV17_TO_MILEZA_MATERIALS.GET_LISTOF_MATERIALS_CONCR(model), cETABSV17_TO_MILEZA_MATERIALS.GET_LISTOF_MATERIALS_STEEL(model), cETABSV17_TO_MILEZA_MATERIALS.GET_LISTOF_MATERIALS_REBAR(model)}.Select(Function(d) Assert.Single(d.elementsname)))

        ' The sDB builders read only the elements named in elementsname.
        Dim c1 = Assert.Single(New sDB_Frames With {.elementsname = {"C1"}}.ToListof_InfoFrameBase(model))
        Assert.Equal({"C40X40", "00000001-0000-4000-8000-000000000011", "Story1"}, {c1.Section, c1.GUID, c1.Story})
        Assert.Equal(300.0, c1.P2_.Z)
        Dim f1 = Assert.Single(New sDB_Areas With {.elementsname = {"F1"}}.ToListof_InfoBase_Floor(model))
        Assert.Equal({"LOSA20", "4"}, {f1.SectionProperty.name, CStr(f1.numberofpoints)})
        Dim w1 = Assert.Single(New sDB_Areas With {.elementsname = {"W1"}}.ToListof_InfoBase_Walls(model))
        Assert.Equal({"MURO25", "25"}, {w1.section, CStr(w1.SectionProperty.thickness)})

        ' GetGridSysCartesian reads the system named in Name; G1 has X lines A and B, Y ordinates
        ' 0 and 600, no generated lines and the default story range.
        Dim g1 = New sInfo_Grid With {.Name = "G1"}.GetGridSysCartesian(model)
        Assert.Equal({"A", "B"}, g1.GridLineIDX)
        Assert.Equal({0.0, 600.0}, g1.OrdinateY)
        Assert.Equal({"Story1", "Base", "0"}, {g1.TopStory, g1.BottomStory, CStr(g1.NumGenLines)})
        Assert.True(g1.StoryRangeIsDefault)

        ' FilledReader gives a reader whose tables are already filled from the model, so its
        ' getters answer from those tables.
        Dim r = FilledReader(model)
        Assert.Equal(8, r.Get_DB_Points_From_DB().numberofnames)
        Assert.Equal({"C40X40", "V30X60", "CHS"}, r.Get_DB_PropSections_From_DB().names)
        Assert.Equal({"C25", "S275", "A630"}, r.Get_SDB_Materials().elementsname)
        Assert.Equal(600.0, r.Get_InfoPoint_FromName("8").Y)
        Assert.Equal(60.0, r.Get_Info_Section_Frames("V30X60").T3)
        Assert.Equal(25.0, r.Get_Info_Section_Walls("MURO25").thickness)
        Assert.Equal(20.0, r.Get_Info_Section_Floors("LOSA20").thickness)
    End Sub
End Class

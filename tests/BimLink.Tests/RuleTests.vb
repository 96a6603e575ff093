Imports OBRAVEL.MILEZA.BIMLINK.INFO_STRUCTURES
Imports OBRAVEL.MILEZA.BIMLINK.READERS
Imports OBRAVEL.MILEZA.BIMLINK.TOOLS
Imports ETABSv17

''' <summary>
''' Rules the export jobs rest on: profile strings, the ×10 / ×0.1 scaling, grid strings,
''' densities and the selection filters.
''' </summary>
Public Class RuleTests
    Inherits HostTest

    <Theory>
    <InlineData(eFramePropType.Circle, 30, 0, 0, 0, 0, 0, "D300")>
    <InlineData(eFramePropType.Rectangular, 60, 30, 0, 0, 0, 0, "600*300")>
    <InlineData(eFramePropType.Angle, 10, 8, 1, 0, 0, 0, "L100*80*10")>
    <InlineData(eFramePropType.Pipe, 10, 0, 0, 0.5, 0, 0, "CHS100*5")>
    <InlineData(eFramePropType.Box, 20, 10, 1, 0, 0, 0, "P200*100*10")>
    <InlineData(eFramePropType.I, 30, 15, 2, 1, 15, 2, "WI300-10-20*150")>
    <InlineData(eFramePropType.I, 30, 15, 2, 1, 20, 3, "B_WLD_H300*150*200*10*20*30")>
    <InlineData(eFramePropType.Channel, 20, 8, 0, 1, 0, 0, "U200*80*10")>
    <InlineData(eFramePropType.SD, 55, 44, 0, 0, 0, 0, "100*100")>
    <InlineData(eFramePropType.General, 55, 44, 0, 0, 0, 0, "")>
    Public Sub ProfileStringPerSectionType(type As eFramePropType, t3 As Double, t2 As Double, tf As Double, tw As Double, t2b As Double, tfb As Double, expected As String)
        Dim s As New sInfo_Section_Frame With {.EFramePropType = type, .T3 = t3, .T2 = t2, .TF = tf, .TW = tw, .T2B = t2b, .TfB = tfb}
        Assert.Equal(expected, cTools_ETABSV17.Get_ProfileString_tekla(s))
        ' Both converters must agree in every case.
        Assert.Equal(expected, ZENLELIX.CLASS_ETABS_TO_MILEZA.Get_ProfileString_ETABS(s, ""))
    End Sub

    <Fact>
    Public Sub CoordinatesAndDimensionsScaleByTenAndBack()
        ' Reading points multiplies by ten (1, 2, 3 become 10, 20, 30). Assigning points back
        ' stores a tenth in P1_ and P2_ (25 becomes 2.5).
        Dim frame As New sInfo_FrameBase With {.Points = {New sInfo_Point With {.X = 1, .Y = 2, .Z = 3}, New sInfo_Point With {.X = 4, .Y = 5, .Z = 6}}}
        AssertPoint(JToken.FromObject(frame.StartPoint), 10, 20, 30)
        AssertPoint(JToken.FromObject(frame.EndPoint), 40, 50, 60)
        frame.StartPoint = New Tekla.Structures.Geometry3d.Point(25, 50, 100)
        frame.EndPoint = New Tekla.Structures.Geometry3d.Point(5, 15, 35)
        Assert.Equal({2.5, 5.0, 10.0, 0.5, 1.5, 3.5}, {frame.P1_.X, frame.P1_.Y, frame.P1_.Z, frame.P2_.X, frame.P2_.Y, frame.P2_.Z})

        Dim p As New sInfo_Point With {.X = 2.5, .Y = -1, .Z = 30}
        Assert.Equal({25.0, -10.0, 300.0}, p.ToArray())
        ' ToSinfoPoint divides the given point by ten, undoing ToArray.
        Dim back = p.ToSinfoPoint(New Tekla.Structures.Geometry3d.Point(25, -10, 300))
        Assert.Equal({2.5, -1.0, 30.0}, {back.X, back.Y, back.Z})

        Dim slab As New sInfo_AreaSection With {.thickness = 20}
        ' Thickness 20 gives a wall profile of 300×10 by 20×10 with two decimals, and a floor
        ' profile "200" with none.
        Assert.Equal("3000.00*200.00", New sInfo_AreaWalls With {.Wall_H = 300, .SectionProperty = slab}.ProfileStringForTekla)
        Assert.Equal("200", New sInfo_AreaFloor With {.SectionProperty = slab}.ProfileString)
    End Sub

    <Fact>
    Public Sub GridStringsGiveLabelsAndSpacings()
        Dim grid As New sInfo_GridBase With {.GridLineIDX = {"A", "B"}, .OrdinateX = {0, 6, 13.5}, .NumXLines = 3}
        ' Labels get a leading space, and only the two named lines appear.
        Assert.Equal(" A B", grid.ToTekla_X_Labels())
        ' The first ordinate is absolute and the rest are gaps, each ×10: 0, then (6-0)×10 = 60,
        ' then (13.5-6)×10 = 75.
        Assert.Equal("0 60 75", grid.ToTekla_X_coord())
        Dim stories As New sInfo_Story With {.StoryNames = {"0", "1"}, .StoryElevations = {0, 300.5}}
        Assert.Equal(" 0 1", stories.ToTekla_Z_Labels())
        ' Elevation 300.5 ×10 gives 3005. Z labels and ordinates both start with a space.
        Assert.Equal(" 0 3005", stories.ToTekla_Z_Ordinate())
    End Sub

    <Fact>
    Public Sub DensityIsConcreteOrSteel()
        ' Concrete maps to 2400 and steel to 7850.
        Assert.Equal(2400.0, New sInfo_MatProps With {.mattype = ETABSv17.eMatType.Concrete}.GetDEnsity())
        Assert.Equal(7850.0, New sInfo_MatProps With {.mattype = ETABSv17.eMatType.Steel}.GetDEnsity())
    End Sub

    <Fact>
    Public Sub SelectionFiltersKeepOnlyTheAskedOrientation()
        ' Types 1, 2 and 5 are the API's point, frame and area object types. Points named D1 and
        ' F1 must not be taken for the frame or the floor.
        EditAnalysis(Sub(m) m("Selection") = JArray.FromObject({New With {.Type = 2, .Name = "D1"}, New With {.Type = 5, .Name = "F1"},
                                                                  New With {.Type = 5, .Name = "W1"}, New With {.Type = 1, .Name = "1"}, New With {.Type = 1, .Name = "D1"},
                                                                  New With {.Type = 1, .Name = "F1"}}))
        Dim model = Linked()
        ' The brace filter keeps D1 and the floor filter keeps F1. The column and beam filters
        ' find nothing, and W1 reaches only the wall filter.
        Assert.Equal({"D1"}, New OBRAVEL.MILEZA.BIMLINK.INFO.sDB_Frames().To_Frames_Type_braces(model).elementsname)
        Assert.Equal({"F1"}, New OBRAVEL.MILEZA.BIMLINK.INFO.sDB_Areas().To_Areas_Type_Floors(model).elementsname)
        Dim r As New cRead_ETABSV17(model)
        Assert.Equal({"D1"}, r.Get_SDB_Model_Braces_From_Selector().elementsname)
        Assert.Empty(r.Get_SDB_Model_Colmns_From_Selector().elementsname)
        Assert.Empty(r.Get_SDB_Model__Beams_From_Selector().elementsname)
        Assert.Equal({"F1"}, r.Get_SDB_Model_Floors_From_Selector().elementsname)
        Assert.Equal({"W1"}, r.Get_SDB_Model__Walls_From_Selector().elementsname)
    End Sub
End Class

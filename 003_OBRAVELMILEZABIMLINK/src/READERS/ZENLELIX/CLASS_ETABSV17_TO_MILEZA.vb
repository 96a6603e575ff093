' Reads area, point, frame and selection data from an ETABS v17 model through its cSapModel API
' and turns it into grid rows, name lists or INFO_STRUCTURES and INFO records. Each Shared
' function takes the open model, calls AreaObj, PointObj, PropArea, FrameObj or SelectObj, and
' receives results through ByRef arrays or record fields. The area record builders run one chain
' of queries per name: GUID, section property, label and story, then boundary points and section
' data from the helper readers. The Test_Select_* functions first read the current selection, then
' recode its type codes into design orientations with To_AreaDesignOrientations, and only then
' filter. Nothing is kept between calls; every result comes from the model passed in.
Namespace READERS.ZENLELIX

    Public NotInheritable Class CLASS_ETABSV17_TO_MILEZA

        ''' <summary>
        ''' Lists area boundary points in dgvREFERENCE, one row per point, with twelve values in the
        ''' order of the headings in sic; the grid must already have columns for them. Passing Other
        ''' lists every area, and any other orientation lists only areas of that orientation. The
        ''' function returns 0 in every case.
        ''' </summary>
        Public Shared Function Test_Read_DB_info_Aeas(csimodel As ETABSv17.cSapModel, dgvREFERENCE As DataGridView, area_DESIGNTYPE As ETABSv17.eAreaDesignOrientation) As Integer
            Dim ret As Integer
            Dim n_rows As Integer
            Dim areas_names As String() = New String() {}
            Dim sections_orientation As ETABSv17.eAreaDesignOrientation()
            sections_orientation = New ETABSv17.eAreaDesignOrientation() {}
            Dim NumberBoundaryPts As Integer = -1
            Dim ID_delim As Integer() = New Integer() {}
            Dim PointNames As String() = New String() {}
            Dim labels As String()
            Dim stories As String()
            Dim X_coor As Double()
            Dim Y_coors As Double()
            Dim Z_coors As Double()
            labels = New String() {}
            stories = New String() {}
            X_coor = New Double() {}
            Y_coors = New Double() {}
            Z_coors = New Double() {}
            ' GetAllAreas replaces these arrays with flat, parallel data: the points of all areas
            ' sit end to end in PointNames and X/Y/Z, and ID_delim(i) is the index of the last
            ' point of area i.
            ret = csimodel.AreaObj.GetAllAreas(n_rows, areas_names, sections_orientation, NumberBoundaryPts, ID_delim, PointNames, X_coor, Y_coors, Z_coors)

            ' sic is not used to build the grid; it only records which heading each of the twelve
            ' row values belongs to.
            Dim sic As New SortedList(Of Integer, String)
            sic.Add(0, "Number")
            sic.Add(1, "Names")
            sic.Add(2, "DesignOrient")
            sic.Add(3, "N_boundaries")
            sic.Add(4, "Point_delimiter")
            sic.Add(5, "PointNames")
            sic.Add(6, "Xcoors")
            sic.Add(7, "Ycoors")
            sic.Add(8, "Zcoors")
            sic.Add(9, "Label")
            sic.Add(10, "Story")
            sic.Add(11, "SECTION")
            Dim itemvalues As Object() = {}
            Dim prolabel As String = String.Empty
            Dim prostory As String = String.Empty
            Dim areaname2 As String = String.Empty
            Dim counter As Integer = 0
            Dim counter2 As Integer = 0
            Dim prorient As String = String.Empty
            Dim prosection As String = String.Empty
            Dim area As String

            ' counter holds the index of the first point of the current area and counter2 the
            ' index of its last. For example, with ID_delim = {3, 6}, area 0 gives rows for j =
            ' 0..3, counter becomes 4, and area 1 gives rows for j = 4..6.
            For sid_counter = 0 To n_rows - 1
                ' fill each data in the interface
                areaname2 = areas_names(sid_counter)
                ret = csimodel.AreaObj.GetLabelFromName(areaname2, prolabel, prostory)
                ret = csimodel.AreaObj.GetProperty(areaname2, prosection)
                counter2 = CInt(ID_delim.GetValue(sid_counter))
                area = CStr(areas_names.GetValue(sid_counter))
                ' The orientation is written to the grid as the enum member's name, not its
                ' number.
                prorient = sections_orientation(sid_counter).ToString
                If (area_DESIGNTYPE = ETABSv17.eAreaDesignOrientation.Other) Then
                    For j = counter To counter2
                        Dim index As Integer = j + 1
                        ' index is j + 1, the 1-based position in the flat point array of all
                        ' areas, so numbering does not restart for each area.
                        itemvalues = {index, area, prorient, counter.ToString, counter2.ToString, PointNames.GetValue(j).ToString, X_coor(j).ToString, Y_coors.GetValue(j).ToString, Z_coors.GetValue(j).ToString, prolabel, prostory, prosection}
                        dgvREFERENCE.Rows.Add(itemvalues)
                    Next
                ElseIf area_DESIGNTYPE = sections_orientation(sid_counter) Then
                    For j = counter To counter2
                        Dim index As Integer = j + 1
                        itemvalues = {index, area, prorient, counter.ToString, counter2.ToString, PointNames.GetValue(j).ToString, X_coor(j).ToString, Y_coors.GetValue(j).ToString, Z_coors.GetValue(j).ToString, prolabel, prostory, prosection}
                        dgvREFERENCE.Rows.Add(itemvalues)
                    Next
                End If
                ' This runs for every area, including areas the orientation test skipped, so the
                ' next area still starts at the correct point index.
                counter = counter2 + 1
            Next
            Return 0
        End Function


        ''' <summary>
        ''' Returns the boundary points of one area object, in the order GetPoints gives their
        ''' names, each with its coordinates.
        ''' </summary>
        Public Shared Function Get_Info_Points_SHELL(csimodel As ETABSv17.cSapModel, elementName As String) As List(Of INFO_STRUCTURES.sInfo_Point)
            Dim ret As Integer = -1
            Dim Number As Integer
            Dim names As String()
            Dim Points As List(Of INFO_STRUCTURES.sInfo_Point) = New List(Of INFO_STRUCTURES.sInfo_Point)
            Number = -1
            ' ReDim to -1 gives an empty array, so an area that returns no names yields an empty
            ' list.
            ReDim names(-1)
            ret = csimodel.AreaObj.GetPoints(elementName, Number, names)
            For Each pointname As String In names
                Dim point As INFO_STRUCTURES.sInfo_Point = New INFO_STRUCTURES.sInfo_Point
                point.name = pointname
                ' "Global" asks for coordinates in the global coordinate system, whatever local
                ' system the point uses.
                ret = csimodel.PointObj.GetCoordCartesian(point.name, point.X, point.Y, point.Z, "Global")
                Points.Add(point)
            Next

            Return Points
        End Function

        ''' <summary>
        ''' Delegates to Get_infoPoints on a new sInfo_Point; the list created above is replaced by
        ''' that call's result.
        ''' </summary>
        Public Shared Function Test_Read_Point_info(csimodel As ETABSv17.cSapModel, pointname As String()) As List(Of INFO_STRUCTURES.sInfo_Point)
            Dim ret As Integer = -1
            Dim Info_point As List(Of INFO_STRUCTURES.sInfo_Point) = New List(Of INFO_STRUCTURES.sInfo_Point)
            Dim _point As INFO_STRUCTURES.sInfo_Point = New INFO_STRUCTURES.sInfo_Point
            Info_point = _point.Get_infoPoints(csimodel, pointname)
            Return Info_point
        End Function

        ''' <summary>
        ''' GetWall fills the wall property fields of the new section directly through ByRef
        ''' arguments, and the record is returned with the name it was asked for.
        ''' </summary>
        Public Shared Function Get_Info_Section_Wall(csimodel As ETABSv17.cSapModel, i_name As String) As INFO_STRUCTURES.sInfo_AreaSection
            Dim ret As Integer = -1
            Dim section As INFO_STRUCTURES.sInfo_AreaSection = New INFO_STRUCTURES.sInfo_AreaSection
            section.name = i_name
            ret = csimodel.PropArea.GetWall(section.name, section.wallprop, section.eshelltype, section.matprop, section.thickness, section.color, section.Notes, section.GUID)
            Return section
        End Function

        ''' <summary>
        ''' Builds one floor record per name, in input order, so duplicate names give duplicate
        ''' records. Unlike the wall reader, it also reads the design orientation, and it takes
        ''' points and slab section data from CLASS_ETABS_TO_MILEZA.
        ''' </summary>
        Public Shared Function GET_INFO_AREA_FLOOR(csimodel As ETABSv17.cSapModel, i_names As String()) As List(Of INFO_STRUCTURES.sInfo_AreaFloor)
            Dim ret As Integer = -1
            Dim areaobject As List(Of INFO_STRUCTURES.sInfo_AreaFloor) = New List(Of INFO_STRUCTURES.sInfo_AreaFloor)
            For Each wallname As String In i_names
                Dim area As INFO_STRUCTURES.sInfo_AreaFloor = New INFO_STRUCTURES.sInfo_AreaFloor
                area.Name = wallname
                ret = csimodel.AreaObj.GetGUID(area.Name, area.GUID)
                ret = csimodel.AreaObj.GetProperty(area.Name, area.Section)
                ret = csimodel.AreaObj.GetLabelFromName(area.Name, area.Label, area.Story)
                ret = csimodel.AreaObj.GetDesignOrientation(area.Name, area.AreaDesignOrientation)
                ' Runs after GetProperty because the section name it reads is used just below for
                ' the slab section lookup.
                area.listPoints = CLASS_ETABS_TO_MILEZA.Get_Info_Points_SHELL(csimodel, area.Name)
                area.SectionProperty = CLASS_ETABS_TO_MILEZA.Get_Info_Section_Slab(csimodel, area.Section)
                areaobject.Add(area)
            Next
            Return areaobject
        End Function

        ''' <summary>
        ''' Builds one wall record per name, in input order, using this class's own point and wall
        ''' section readers. The point list is stored as an array. Design orientation is not read
        ''' here.
        ''' </summary>
        Public Shared Function GET_INFO_AREA_WALL(csimodel As ETABSv17.cSapModel, wallname As String()) As List(Of INFO_STRUCTURES.sInfo_AreaWalls)
            Dim ret As Integer = -1
            Dim areaobject As List(Of INFO_STRUCTURES.sInfo_AreaWalls) = New List(Of INFO_STRUCTURES.sInfo_AreaWalls)
            For Each areaname As String In wallname
                Dim area As INFO_STRUCTURES.sInfo_AreaWalls = New INFO_STRUCTURES.sInfo_AreaWalls
                area.Name = areaname
                ret = csimodel.AreaObj.GetGUID(area.Name, area.GUID)
                ret = csimodel.AreaObj.GetProperty(area.Name, area.section)
                ret = csimodel.AreaObj.GetLabelFromName(area.Name, area.Label, area.Story)
                area.Points = Get_Info_Points_SHELL(csimodel, area.Name).ToArray
                ' area.section was filled by GetProperty above; the wall section lookup depends on
                ' it.
                area.SectionProperty = Get_Info_Section_Wall(csimodel, area.section)
                areaobject.Add(area)
            Next
            Return areaobject
        End Function
        ''' <summary>
        ''' Reads one wall with only its section, points and wall section data; GUID, label and
        ''' story stay unset.
        ''' </summary>
        Public Shared Function Test_Read_Area_info(csimodel As ETABSv17.cSapModel, wallname As String) As INFO_STRUCTURES.sInfo_AreaWalls
            Dim ret As Integer = -1
            Dim area As INFO_STRUCTURES.sInfo_AreaWalls = New INFO_STRUCTURES.sInfo_AreaWalls
            area.Name = wallname
            ret = csimodel.AreaObj.GetProperty(area.Name, area.section)
            area.Points = CLASS_ETABS_TO_MILEZA.Get_Info_Points_SHELL(csimodel, wallname).ToArray
            area.SectionProperty = CLASS_ETABS_TO_MILEZA.Get_Info_Section_Wall(csimodel, area.section)

            Return area
        End Function
        ''' <summary>
        ''' Builds one frame record per name, in input order. Name and Points are set first, then
        ''' the record's own instance methods fill rigidity, local axes and insertion point from the
        ''' model.
        ''' </summary>
        Public Shared Function Test_Read_Frame_info(csimodel As ETABSv17.cSapModel, objName As String()) As List(Of INFO_STRUCTURES.sInfo_FrameBase)
            Dim ret As Integer = -1
            Dim framebase As List(Of INFO_STRUCTURES.sInfo_FrameBase) = New List(Of INFO_STRUCTURES.sInfo_FrameBase)
            For Each fram As String In objName
                Dim base As INFO_STRUCTURES.sInfo_FrameBase = New INFO_STRUCTURES.sInfo_FrameBase
                base.Name = fram
                base.Points = CLASS_ETABS_TO_MILEZA.Get_Info_Points_FRAME(csimodel, fram).ToArray()
                base.Rigidity = base.get_Info_Rigidity(csimodel)
                base.LocalAxes = base.get_info_LocalAxes(csimodel)
                base.InsertionPoint = base.get_Info_cardinalPoint(csimodel)
                framebase.Add(base)
            Next
            Return framebase
        End Function

        ''' <summary>
        ''' GetSelected returns parallel arrays of type codes and names for everything selected.
        ''' Only names whose code equals i_object_type are kept, in selection order; an empty
        ''' selection gives an empty list.
        ''' </summary>
        Public Shared Function Test_SelectedObjects_ByObjectType(csimodel As ETABSv17.cSapModel, i_object_type As Integer) As List(Of String)
            Dim ret As Integer = -1
            Dim NumberItems As Integer = -1
            Dim ObjectType() As Integer = New Integer() {}
            Dim Name_item() As String = New String() {}
            Dim NameList As List(Of String) = New List(Of String)
            ret = csimodel.SelectObj.GetSelected(NumberItems, ObjectType, Name_item)
            For i As Integer = 0 To NumberItems - 1 Step 1
                If ObjectType(i) = i_object_type Then
                    NameList.Add(Name_item(i))
                End If
            Next
            Return NameList
        End Function
        ''' <summary>
        ''' Same filtering for a SAP2000 v1 model; the model type passed in decides which overload
        ''' runs.
        ''' </summary>
        Public Shared Function Test_SelectedObjects_ByObjectType(csimodel As SAP2000v1.cSapModel, i_object_type As Integer) As List(Of String)
            Dim ret As Integer = -1
            Dim NumberItems As Integer = -1
            Dim ObjectType() As Integer = New Integer() {}
            Dim Name_item() As String = New String() {}
            Dim NameList As List(Of String) = New List(Of String)
            ret = csimodel.SelectObj.GetSelected(NumberItems, ObjectType, Name_item)
            For i As Integer = 0 To NumberItems - 1 Step 1
                If ObjectType(i) = i_object_type Then
                    NameList.Add(Name_item(i))
                End If
            Next
            Return NameList
        End Function
        ''' <summary>
        ''' Replaces each selected item's object type code by the area's design orientation, and
        ''' by 0, which is no orientation, for items that are not areas (code 5).
        ''' </summary>
        Private Shared Sub To_AreaDesignOrientations(csimodel As ETABSv17.cSapModel, selected_area As INFO.sDB_Areas)
            ' elementstype is an array shared with the caller, so after this loop the caller's
            ' array holds orientation values instead of object type codes.
            For i As Integer = 0 To selected_area.numberofnames - 1
                Dim orientation As ETABSv17.eAreaDesignOrientation = 0
                ' Only area items are queried, so GetDesignOrientation is never called for points
                ' or frames.
                If selected_area.elementstype(i) = 5 Then csimodel.AreaObj.GetDesignOrientation(selected_area.elementsname(i), orientation)
                selected_area.elementstype(i) = orientation
            Next
        End Sub
        Public Shared Function Test_Select_WALLS(csimodel As ETABSv17.cSapModel) As INFO.sDB_Areas
            Dim ret As Integer = -1
            Dim selected_area As INFO.sDB_Areas = New INFO.sDB_Areas
            ' GetSelected fills the count, the type codes and the names of the record in place.
            ret = csimodel.SelectObj.GetSelected(selected_area.numberofnames, selected_area.elementstype, selected_area.elementsname)
            ' The recoding must run before the filter, because the filter is given an orientation
            ' value and not an object type code.
            To_AreaDesignOrientations(csimodel, selected_area)
            selected_area = selected_area.get_areas_filter_by_AreaDesignOrientation(ETABSv17.eAreaDesignOrientation.Wall)
            Return selected_area
        End Function
        Public Shared Function Test_Select_FLOORS(csimodel As ETABSv17.cSapModel) As INFO.sDB_Areas
            Dim ret As Integer = -1
            Dim selected_area As INFO.sDB_Areas = New INFO.sDB_Areas
            ret = csimodel.SelectObj.GetSelected(selected_area.numberofnames, selected_area.elementstype, selected_area.elementsname)
            To_AreaDesignOrientations(csimodel, selected_area)
            ' Same sequence as Test_Select_WALLS, but keeps Floor orientation.
            selected_area = selected_area.get_areas_filter_by_AreaDesignOrientation(ETABSv17.eAreaDesignOrientation.Floor)
            Return selected_area
        End Function

        Public Shared Function Test_Select_NULL_AREAS(csimodel As ETABSv17.cSapModel) As INFO.sDB_Areas
            Dim ret As Integer = -1
            Dim selected_area As INFO.sDB_Areas = New INFO.sDB_Areas
            ret = csimodel.SelectObj.GetSelected(selected_area.numberofnames, selected_area.elementstype, selected_area.elementsname)
            To_AreaDesignOrientations(csimodel, selected_area)
            ' Same sequence, keeping areas whose orientation is Null.
            selected_area = selected_area.get_areas_filter_by_AreaDesignOrientation(ETABSv17.eAreaDesignOrientation.Null)
            Return selected_area
        End Function


        ''' <summary>
        ''' Keeps the names from i_list whose frame design orientation equals i_frame_type, in list
        ''' order.
        ''' </summary>
        Public Shared Function Test_SelectedObjects_ByFrameType(csimodel As ETABSv17.cSapModel, i_list As List(Of String), i_frame_type As ETABSv17.eFrameDesignOrientation) As List(Of String)
            Dim ret As Integer = -1
            Dim objname As String() = i_list.ToArray
            Dim framelist As List(Of String) = New List(Of String)
            For Each i_name As String In objname
                ' Reset to Other for each name, so a value from the previous name is never carried
                ' over.
                Dim ObjectType As ETABSv17.eFrameDesignOrientation = ETABSv17.eFrameDesignOrientation.Other
                ret = csimodel.FrameObj.GetDesignOrientation(i_name, ObjectType)
                If ObjectType = i_frame_type Then
                    framelist.Add(i_name)
                End If
            Next
            Return framelist
        End Function
        ''' <summary>
        ''' Area version of the frame filter: keeps names from i_list whose area design orientation
        ''' equals i_area_type.
        ''' </summary>
        Public Shared Function Test_SelectedObjects_ByAreaType(csimodel As ETABSv17.cSapModel, i_list As List(Of String), i_area_type As ETABSv17.eAreaDesignOrientation) As List(Of String)
            Dim ret As Integer = -1
            Dim objname As String() = i_list.ToArray
            Dim arealist As List(Of String) = New List(Of String)
            For Each i_name As String In objname
                ' Reset to Other for each name before the query, in the same way as in the frame
                ' filter.
                Dim ObjectType As ETABSv17.eAreaDesignOrientation = ETABSv17.eAreaDesignOrientation.Other
                ret = csimodel.AreaObj.GetDesignOrientation(i_name, ObjectType)
                If ObjectType = i_area_type Then
                    arealist.Add(i_name)
                End If
            Next
            Return arealist
        End Function


    End Class


End Namespace

' Reads an ETABS model through the v17 API object given to the constructor and stores the results
' in name-keyed sorted dictionaries held by the cRead_ETABS base. Each fill_ method pulls one
' category through an inherited list reader and adds every item by name. Since nothing is cleared
' first, each should run only once per instance. The _From_Selector functions instead query the
' objects currently selected in ETABS, keep those with one design orientation, and return a
' trimmed sDB_Frames or sDB_Areas. They leave csimodel, callresult and the orientation and shape
' properties set in the base as side effects.
Imports OBRAVEL.MILEZA.BIMLINK.INFO
Imports OBRAVEL.MILEZA.BIMLINK.INFO_STRUCTURES
Imports OBRAVEL.MILEZA.BIMLINK.CONVERTERS
Imports ETABSv17

Namespace READERS

    Public NotInheritable Class cRead_ETABSV17
        Inherits cRead_ETABS
        ''' <summary>
        ''' Keeps the API model for later calls and gives all eight dictionaries empty instances, so
        ''' the fill_ methods can add to them at once; entries are ordered by key with the default
        ''' string comparer.
        ''' </summary>
        Public Sub New(ByVal link As cSapModel)
            csimodel = link
            dic_model_Points = New SortedDictionary(Of String, sInfo_Point)
            dic_model_Frames = New SortedDictionary(Of String, sInfo_FrameBase)
            dic_model_Floors = New SortedDictionary(Of String, sInfo_AreaFloor)
            dic_model_Walls = New SortedDictionary(Of String, sInfo_AreaWalls)
            dic_Materials = New SortedDictionary(Of String, sInfo_MatProps)
            dic_Frame = New SortedDictionary(Of String, sInfo_Section_Frame)
            dic_Floor = New SortedDictionary(Of String, sInfo_AreaSection)
            dic_Wall = New SortedDictionary(Of String, sInfo_AreaSection)
        End Sub
        Public Sub fill_dictionaries_of_materials()
            Dim L_InfoMaterial As New List(Of sInfo_MatProps)
            L_InfoMaterial = Get_ListOf_Materials()

            ' Dictionary.Add throws ArgumentException on a duplicate name, so two materials with
            ' the same name, or a second call of this method, stops the fill partway.
            For Each item In L_InfoMaterial
                dic_Materials.Add(item.Name, item)
            Next
        End Sub
        Public Sub fill_dictionaries_of_frames()
            Dim L_Inf_Sect_Frame As New List(Of sInfo_Section_Frame)
            Dim Info_Section_Frame As List(Of sInfo_Section_Frame)
            Info_Section_Frame = New List(Of sInfo_Section_Frame)


            ' The shared eFramePropTypeProp is set before each shape reader runs, so it names the
            ' shape being read at that moment; after the method it is left at Channel.
            eFramePropTypeProp = eFramePropType.Rectangular
            Info_Section_Frame = GetRectangular()
            L_Inf_Sect_Frame.AddRange(Info_Section_Frame)

            eFramePropTypeProp = eFramePropType.Circle
            Info_Section_Frame = GetCircle()
            L_Inf_Sect_Frame.AddRange(Info_Section_Frame)

            eFramePropTypeProp = eFramePropType.Box
            Info_Section_Frame = GetBox()
            L_Inf_Sect_Frame.AddRange(Info_Section_Frame)

            eFramePropTypeProp = eFramePropType.I
            Info_Section_Frame = GetISection()
            L_Inf_Sect_Frame.AddRange(Info_Section_Frame)

            eFramePropTypeProp = eFramePropType.Angle
            Info_Section_Frame = GetAngle()
            L_Inf_Sect_Frame.AddRange(Info_Section_Frame)

            eFramePropTypeProp = eFramePropType.Pipe
            Info_Section_Frame = GetPipe()
            L_Inf_Sect_Frame.AddRange(Info_Section_Frame)

            eFramePropTypeProp = eFramePropType.Channel
            Info_Section_Frame = GetChannel()
            L_Inf_Sect_Frame.AddRange(Info_Section_Frame)

            ' Sections from all seven shapes share one dictionary, so a name used by two shapes
            ' makes Add throw.
            For Each item In L_Inf_Sect_Frame
                dic_Frame.Add(item.name, item)
            Next

            ' A "None" key mapped to Nothing lets a lookup of a frame whose section is "None"
            ' succeed; if the model already has a section with that name, this Add throws.
            dic_Frame.Add("None", Nothing)
        End Sub
        Public Sub fill_dictionaries_of_Shells()
            Dim L_AreaSections_Floors As New List(Of sInfo_AreaSection)
            Dim L_AreaSections_walls As New List(Of sInfo_AreaSection)
            L_AreaSections_Floors = Get_ListOf_Info_AreaSection_Floors()
            L_AreaSections_walls = Get_ListOf_Info_AreaSection_Wall()
            For Each item In L_AreaSections_Floors
                dic_Floor.Add(item.name, item)
            Next
            For Each item In L_AreaSections_walls
                dic_Wall.Add(item.name, item)
            Next
            ' Both area dictionaries get the same "None" sentinel as dic_Frame, added after the
            ' real sections so a real "None" section makes this line throw.
            dic_Floor.Add("None", Nothing)
            dic_Wall.Add("None", Nothing)
        End Sub
        Public Sub fill_dictionaries_of_modelPoints()
            Dim L_All_Model_Points As New List(Of sInfo_Point)
            L_All_Model_Points = Get_ListOf_InfoPoints_From_Model()
            ' Points are keyed by their name; a repeated name throws, as in the other fill
            ' methods.
            For Each point In L_All_Model_Points
                dic_model_Points.Add(point.name, point)
            Next
        End Sub
        Public Sub fill_dictionaries_of_modelFrames()
            Dim L_All_Model_Frames As New List(Of sInfo_FrameBase)
            L_All_Model_Frames = Get_ListOf_Model_Frames()
            For Each frame In L_All_Model_Frames
                dic_model_Frames.Add(frame.Name, frame)
            Next
        End Sub
        Public Sub fill_dictionaries_of_model_floors_and_walls()
            Dim Structures As New sDB_Areas
            Dim L_AreaFloor As List(Of sInfo_AreaFloor)
            Dim L_AreawWalls As List(Of sInfo_AreaWalls)
            ' A single call returns both walls and floors in one sDB_Areas. Walls are added before
            ' floors, so the two dictionaries are filled from the same snapshot.
            Structures = Get_SDB_Model_Floors_and_Walls()
            L_AreawWalls = New List(Of sInfo_AreaWalls)
            L_AreawWalls = Structures.L_AreaWall

            For Each item In L_AreawWalls
                dic_model_Walls.Add(item.Name, item)
            Next

            L_AreaFloor = New List(Of sInfo_AreaFloor)
            L_AreaFloor = Structures.L_AreaFloor

            For Each item In L_AreaFloor
                dic_model_Floors.Add(item.Name, item)
            Next

        End Sub
        Public Function Get_SDB_Model_Colmns_From_Selector() As sDB_Frames
            ' The target orientation is kept in the shared eFrameDesignOrientationProp, so it
            ' stays set to Column after this call returns.
            eFrameDesignOrientationProp = eFrameDesignOrientation.Column
            Dim Structures As New sDB_Frames
            Dim L_Column_NAMES As New List(Of String)
            Dim L_Column_types As New List(Of Integer)
            callresult = -1
            ' GetSelected fills the count, object-type array and name array of Structures through
            ' its by-reference arguments; its status in callresult is not checked before the loop.
            callresult = csimodel.SelectObj.GetSelected(Structures.numberofnames, Structures.elementstype, Structures.elementsname)

            For i = 0 To Structures.numberofnames - 1
                ' The orientation is reset to Other for each object, so one whose query fails or
                ' is skipped cannot inherit the previous object's Column value and be kept by
                ' mistake.
                Structures.frameTypeCollection = eFrameDesignOrientation.Other
                If Structures.elementstype(i) <> eZENLELIXObjectsType.Frame Then Continue For
                callresult = csimodel.FrameObj.GetDesignOrientation(Structures.elementsname(i), Structures.frameTypeCollection)
                ' An object is kept only when the API returns 0 and its orientation equals the
                ' target. With a selection of a column frame, an area and a beam frame, only the
                ' column survives and numberofnames becomes 1.
                If callresult = 0 AndAlso Structures.frameTypeCollection = eFrameDesignOrientationProp Then
                    L_Column_NAMES.Add(Structures.elementsname(i))
                    L_Column_types.Add(Structures.frameTypeCollection)
                End If
            Next
            ' The selection arrays are replaced by the filtered ones. From here elementstype holds
            ' design-orientation codes rather than object-type codes, and MyName refers to the
            ' same name array.
            Structures.elementsname = L_Column_NAMES.ToArray
            Structures.elementstype = L_Column_types.ToArray
            Structures.numberofnames = L_Column_NAMES.Count
            Structures.MyName = Structures.elementsname
            Return Structures
        End Function
        Public Function Get_SDB_Model__Beams_From_Selector() As sDB_Frames
            ' Same filter as the column selector, with Beam as the target orientation.
            eFrameDesignOrientationProp = eFrameDesignOrientation.Beam
            Dim Structures As New sDB_Frames
            Dim L_Beam_NAMES As New List(Of String)
            Dim L_Beam_types As New List(Of Integer)
            callresult = csimodel.SelectObj.GetSelected(Structures.numberofnames, Structures.elementstype, Structures.elementsname)
            For i = 0 To Structures.numberofnames - 1
                Structures.frameTypeCollection = eFrameDesignOrientation.Other
                If Structures.elementstype(i) <> eZENLELIXObjectsType.Frame Then Continue For
                callresult = csimodel.FrameObj.GetDesignOrientation(Structures.elementsname(i), Structures.frameTypeCollection)
                If callresult = 0 AndAlso Structures.frameTypeCollection = eFrameDesignOrientationProp Then
                    L_Beam_NAMES.Add(Structures.elementsname(i))
                    L_Beam_types.Add(Structures.frameTypeCollection)
                End If
            Next
            Structures.elementsname = L_Beam_NAMES.ToArray
            Structures.elementstype = L_Beam_types.ToArray
            Structures.numberofnames = L_Beam_NAMES.Count
            Structures.MyName = Structures.elementsname
            Return Structures
        End Function
        Public Function Get_SDB_Model_Braces_From_Selector() As sDB_Frames
            ' Same filter as the column selector, with Brace as the target orientation.
            eFrameDesignOrientationProp = eFrameDesignOrientation.Brace
            Dim Structures As New sDB_Frames
            Dim L_Brace_NAMES As New List(Of String)
            Dim L_Brace_types As New List(Of Integer)
            callresult = csimodel.SelectObj.GetSelected(Structures.numberofnames, Structures.elementstype, Structures.elementsname)
            For i = 0 To Structures.numberofnames - 1
                Structures.frameTypeCollection = eFrameDesignOrientation.Other
                If Structures.elementstype(i) <> eZENLELIXObjectsType.Frame Then Continue For
                callresult = csimodel.FrameObj.GetDesignOrientation(Structures.elementsname(i), Structures.frameTypeCollection)
                If callresult = 0 AndAlso Structures.frameTypeCollection = eFrameDesignOrientationProp Then
                    L_Brace_NAMES.Add(Structures.elementsname(i))
                    L_Brace_types.Add(Structures.frameTypeCollection)
                End If
            Next
            Structures.elementsname = L_Brace_NAMES.ToArray
            Structures.elementstype = L_Brace_types.ToArray
            Structures.numberofnames = L_Brace_NAMES.Count
            Structures.MyName = Structures.elementsname
            Return Structures
        End Function
        Public Function Get_SDB_Model_Floors_From_Selector() As sDB_Areas
            ' Area version of the selector filter: only Area objects are queried, through
            ' AreaObj.GetDesignOrientation, and only those whose orientation is Floor are kept.
            eAreaDesignOrientationProp = eAreaDesignOrientation.Floor
            Dim Structures As New sDB_Areas
            Dim L_Floors_NAMES As New List(Of String)
            Dim L_Floors_types As New List(Of Integer)
            callresult = -1
            callresult = csimodel.SelectObj.GetSelected(Structures.numberofnames, Structures.elementstype, Structures.elementsname)

            For i = 0 To Structures.numberofnames - 1
                ' Reset per object for the same reason as in the frame selectors.
                Structures.areaTypeCollection = eAreaDesignOrientation.Other
                If Structures.elementstype(i) <> eZENLELIXObjectsType.Area Then Continue For
                callresult = csimodel.AreaObj.GetDesignOrientation(Structures.elementsname(i), Structures.areaTypeCollection)
                If callresult = 0 AndAlso Structures.areaTypeCollection = eAreaDesignOrientationProp Then
                    L_Floors_NAMES.Add(Structures.elementsname(i))
                    L_Floors_types.Add(Structures.areaTypeCollection)
                End If
            Next
            Structures.elementsname = L_Floors_NAMES.ToArray
            Structures.elementstype = L_Floors_types.ToArray
            Structures.numberofnames = L_Floors_NAMES.Count
            ' The filtered names also go into MYNAMES, the area structure's counterpart of MyName
            ' on sDB_Frames.
            Structures.MYNAMES = Structures.elementsname
            Return Structures
        End Function
        Public Function Get_SDB_Model__Walls_From_Selector() As sDB_Areas
            ' Same filter as the floor selector, with Wall as the target orientation. The list
            ' names say Column but hold wall names.
            eAreaDesignOrientationProp = eAreaDesignOrientation.Wall
            Dim Structures As New sDB_Areas
            Dim L_Column_NAMES As New List(Of String)
            Dim L_Column_types As New List(Of Integer)
            callresult = -1
            callresult = csimodel.SelectObj.GetSelected(Structures.numberofnames, Structures.elementstype, Structures.elementsname)

            For i = 0 To Structures.numberofnames - 1
                Structures.areaTypeCollection = eAreaDesignOrientation.Other
                If Structures.elementstype(i) <> eZENLELIXObjectsType.Area Then Continue For
                callresult = csimodel.AreaObj.GetDesignOrientation(Structures.elementsname(i), Structures.areaTypeCollection)
                If callresult = 0 AndAlso Structures.areaTypeCollection = eAreaDesignOrientationProp Then
                    L_Column_NAMES.Add(Structures.elementsname(i))
                    L_Column_types.Add(Structures.areaTypeCollection)
                End If
            Next
            Structures.elementsname = L_Column_NAMES.ToArray
            Structures.elementstype = L_Column_types.ToArray
            Structures.numberofnames = L_Column_NAMES.Count
            Structures.MYNAMES = Structures.elementsname
            Return Structures
        End Function
        Public Function GetRebarColumn_01(ByVal sectionname As String) As cWrite_Etabs.sInfo_RebarColumn
            Dim structures As New cWrite_Etabs.sInfo_RebarColumn
            ' GetRebarColumn_1 fills each member of the structure through its by-reference
            ' arguments. Its status is left in callresult rather than returned, so a caller must
            ' read that field to know whether the members were filled.
            callresult = csimodel.PropFrame.GetRebarColumn_1(sectionname, structures.MatPropLong, structures.MatPropConfine, structures.Pattern, structures.ConfineType, structures.Cover, structures.NumberCBars, structures.NumberR3Bars,
                                                             structures.NumberR2Bars, structures.RebarSize, structures.TieSize, structures.TieSpacingLongit, structures.Number2DirTieBars, structures.Number3DirTieBars, structures.ToBeDesigned, structures.LongitCornerRebarSize, structures.LongitRebarArea, structures.LongitCornerRebarArea)

            Return structures
        End Function
    End Class

End Namespace

' Holds a filtered ETABS area selection and turns it into floor and wall records for the Tekla
' writers. The calls chain in this order. First, To_Areas_Type_Floors or To_Areas_Type_Walls reads
' the current ETABS selection and keeps only areas with the matching design orientation. Second,
' on the returned value, ToListof_InfoBase_Floor or ToListof_InfoBase_Walls reads each area's
' GUID, label, story, section, points and section data. That list goes into L_AreaFloor or
' L_AreaWall, and then ToListof_TeklaFloors or ToListof_TeklaWalls_HELIX is called. Because
' sDB_Areas is a structure, each step returns a new value instead of filling the one it is called
' on, so callers must keep the returned value; copies of the structure still share the same List
' objects.
Imports OBRAVEL.MILEZA.BIMLINK.INFO_STRUCTURES
Imports ETABSv17
Imports OBRAVEL.MILEZA.BIMLINK.READERS

Namespace INFO

    ''' <summary>
    ''' Carries a count and an array of names, in the same shape as the first and third arrays of
    ''' sDB_Areas.
    ''' </summary>
    Public Structure sDB_Materials
        Public Property FatherName As String
        Public Property numberofnames As Integer
        Public Property elementsname As String()
    End Structure

    ''' <summary>
    ''' One value acts both as a container for a selection (numberofnames, elementstype and
    ''' elementsname, kept aligned by index) and as the owner of the conversion methods.
    ''' </summary>
    Public Structure sDB_Areas

#Region "PROPIETIES"
        ''' <summary>
        ''' PARAMETROS DE ENTRADA
        ''' </summary>
        ''' <remarks></remarks>
        Public Property FatherName As String
        ''' <summary>
        ''' The loops index elementstype and elementsname from 0 to numberofnames - 1, so this count
        ''' must not exceed either array's length.
        ''' </summary>
        Public Property numberofnames As Integer
        ''' <summary>
        ''' After GetSelected it holds ETABS object type codes; after a To_Areas_Type_* filter it
        ''' holds design orientation values instead, which is what
        ''' get_areas_filter_by_AreaDesignOrientation compares against.
        ''' </summary>
        Public Property elementstype As Integer()
        Public Property elementsname As String()
        ''' <summary>
        ''' On the instance a To_Areas_Type_* method is called on, it stores the target orientation;
        ''' on the new value built inside that method, it is reused as the output argument of
        ''' GetDesignOrientation.
        ''' </summary>
        Public Property areaTypeCollection As ETABSv17.eAreaDesignOrientation

        ''' <summary>
        ''' No method here assigns this list; it must be set before ToListof_TeklaFloors is called.
        ''' </summary>
        Public Property L_AreaFloor() As List(Of sInfo_AreaFloor)

        ''' <summary>
        ''' No method here assigns this list; it must be set before ToListof_TeklaWalls_HELIX is
        ''' called.
        ''' </summary>
        Public Property L_AreaWall() As List(Of sInfo_AreaWalls)

        Public Property L_TeklaFloors() As List(Of Tekla.Structures.Model.ContourPlate)

        Public Property L_TeklaWalls() As List(Of Tekla.Structures.Model.Beam)

#End Region

        Public Function To_Areas_Type_Floors(ByVal csimodel As ETABSv17.cSapModel) As sDB_Areas
            ' Sets the filter target on the instance this is called on, not on the returned value;
            ' the comparison below reads it from there.
            areaTypeCollection = ETABSv17.eAreaDesignOrientation.Floor

            Dim ret As Integer

            Dim _COL_OUT_INT As List(Of Integer)
            Dim _COL_OUT_STR As List(Of String)
            Dim _getareas_filter_by_frametype As sDB_Areas
            _COL_OUT_INT = New List(Of Integer)
            _COL_OUT_STR = New List(Of String)
            _getareas_filter_by_frametype = New sDB_Areas
            ret = -1

            ' GetSelected fills the count, type and name arrays of the new value through ByRef
            ' property arguments. If the count comes back zero, the loop does not run and the
            ' result holds empty arrays.
            ret = csimodel.SelectObj.GetSelected(
                    _getareas_filter_by_frametype.numberofnames,
                    _getareas_filter_by_frametype.elementstype,
                    _getareas_filter_by_frametype.elementsname
                    )

            For iNAMES As Integer = 0 To _getareas_filter_by_frametype.numberofnames - 1 Step 1
                ' Resetting to Other before each read keeps the previous area's orientation from
                ' carrying over when a read does not overwrite it; the ret = 0 test below guards
                ' the same case.
                _getareas_filter_by_frametype.areaTypeCollection = ETABSv17.eAreaDesignOrientation.Other
                ' Skips every selected object whose type code is not the area code, since only
                ' area objects are asked for a design orientation.
                If _getareas_filter_by_frametype.elementstype(iNAMES) <> eZENLELIXObjectsType.Area Then Continue For
                ret = csimodel.AreaObj.GetDesignOrientation(
                    _getareas_filter_by_frametype.elementsname(iNAMES),
                    _getareas_filter_by_frametype.areaTypeCollection)
                ' Equals boxes both enum values and compares them by value. Example: selection A1
                ' (area, Floor), A2 (area, Wall), P1 (non-area) gives names {A1}, types {Floor as
                ' Integer} and count 1.
                If ret = 0 AndAlso Equals(_getareas_filter_by_frametype.areaTypeCollection, areaTypeCollection) Then
                    _COL_OUT_STR.Add(_getareas_filter_by_frametype.elementsname(iNAMES))
                    _COL_OUT_INT.Add(_getareas_filter_by_frametype.areaTypeCollection)
                End If
            Next

            ' Replaces the unfiltered GetSelected arrays so that count, names and types stay
            ' aligned; elementstype now holds orientations, not object types.
            _getareas_filter_by_frametype.elementsname = _COL_OUT_STR.ToArray
            _getareas_filter_by_frametype.elementstype = _COL_OUT_INT.ToArray
            _getareas_filter_by_frametype.numberofnames = _COL_OUT_STR.Count

            Return _getareas_filter_by_frametype
        End Function

        Public Function To_Areas_Type_Walls(ByVal csimodel As ETABSv17.cSapModel) As sDB_Areas

            ' Same steps as To_Areas_Type_Floors with Wall as the target orientation; a change to
            ' one method's filtering needs the same change in the other.
            areaTypeCollection = ETABSv17.eAreaDesignOrientation.Wall

            Dim ret As Integer

            Dim _COL_OUT_INT As List(Of Integer)
            Dim _COL_OUT_STR As List(Of String)
            Dim _getareas_filter_by_frametype As sDB_Areas
            _COL_OUT_INT = New List(Of Integer)
            _COL_OUT_STR = New List(Of String)
            _getareas_filter_by_frametype = New sDB_Areas
            ret = -1

            ret = csimodel.SelectObj.GetSelected(
                    _getareas_filter_by_frametype.numberofnames,
                    _getareas_filter_by_frametype.elementstype,
                    _getareas_filter_by_frametype.elementsname
                    )

            For iNAMES As Integer = 0 To _getareas_filter_by_frametype.numberofnames - 1 Step 1
                _getareas_filter_by_frametype.areaTypeCollection = ETABSv17.eAreaDesignOrientation.Other
                If _getareas_filter_by_frametype.elementstype(iNAMES) <> eZENLELIXObjectsType.Area Then Continue For
                ret = csimodel.AreaObj.GetDesignOrientation(
                    _getareas_filter_by_frametype.elementsname(iNAMES),
                    _getareas_filter_by_frametype.areaTypeCollection)
                If ret = 0 AndAlso Equals(_getareas_filter_by_frametype.areaTypeCollection, areaTypeCollection) Then
                    _COL_OUT_STR.Add(_getareas_filter_by_frametype.elementsname(iNAMES))
                    _COL_OUT_INT.Add(_getareas_filter_by_frametype.areaTypeCollection)
                End If
            Next

            _getareas_filter_by_frametype.elementsname = _COL_OUT_STR.ToArray
            _getareas_filter_by_frametype.elementstype = _COL_OUT_INT.ToArray
            _getareas_filter_by_frametype.numberofnames = _COL_OUT_STR.Count

            Return _getareas_filter_by_frametype

        End Function

        ''' <summary>
        ''' Expects elementsname to be filled, normally by calling this on the value returned from
        ''' To_Areas_Type_Floors; if elementsname is Nothing, the For Each throws a
        ''' NullReferenceException.
        ''' </summary>
        Public Function ToListof_InfoBase_Floor(ByVal csimodel As ETABSv17.cSapModel) As List(Of sInfo_AreaFloor)

            Dim _L_AreaFloor As List(Of sInfo_AreaFloor) = New List(Of sInfo_AreaFloor)()
            Dim ret As Integer = -1

            Dim readcsi As ZENLELIX.CLASS_ETABS_TO_MILEZA

            readcsi = New ZENLELIX.CLASS_ETABS_TO_MILEZA

            For Each iArea As String In elementsname

                Dim _AreaElement As sInfo_AreaFloor = New sInfo_AreaFloor()

                _AreaElement.Name = iArea

                ' Each read's return code is overwritten by the next, so an area is added to the
                ' list even when one of these reads does not succeed.
                ret = csimodel.AreaObj.GetGUID(
                    _AreaElement.Name,
                    _AreaElement.GUID)

                ret = csimodel.AreaObj.GetLabelFromName(
                    _AreaElement.Name,
                    _AreaElement.Label,
                    _AreaElement.Story)

                ' The section name read here is the key passed to Get_Info_Section_Slab below, so
                ' this call must come before it.
                ret = csimodel.AreaObj.GetProperty(
                    _AreaElement.Name,
                    _AreaElement.Section)

                _AreaElement.listPoints = ZENLELIX.CLASS_ETABS_TO_MILEZA.Get_Info_Points_SHELL(
                    csimodel,
                    iArea)

                _AreaElement.SectionProperty = ZENLELIX.CLASS_ETABS_TO_MILEZA.Get_Info_Section_Slab(
                    csimodel,
                    _AreaElement.Section
                    )

                _L_AreaFloor.Add(_AreaElement)

            Next

            Return _L_AreaFloor
        End Function

        ''' <summary>
        ''' Mirrors ToListof_InfoBase_Floor for walls and expects elementsname from
        ''' To_Areas_Type_Walls; points are stored as an array, and section data comes from
        ''' Get_Info_Section_Wall.
        ''' </summary>
        Public Function ToListof_InfoBase_Walls(ByVal csimodel As ETABSv17.cSapModel) As List(Of sInfo_AreaWalls)

            Dim ret As Integer = -1
            Dim L_INFO_AREA_WALL As List(Of sInfo_AreaWalls) = New List(Of sInfo_AreaWalls)()

            For Each iArea As String In elementsname

                Dim item_info As sInfo_AreaWalls = New sInfo_AreaWalls()

                item_info.Name = iArea

                ret = csimodel.AreaObj.GetGUID(
                    item_info.Name,
                    item_info.GUID)

                ret = csimodel.AreaObj.GetLabelFromName(
                    iArea,
                    item_info.Label,
                    item_info.Story)

                ' The section name filled here is the input to Get_Info_Section_Wall below, so the
                ' order of these two calls matters.
                ret = csimodel.AreaObj.GetProperty(
                    item_info.Name,
                    item_info.section)

                item_info.Points = ZENLELIX.CLASS_ETABS_TO_MILEZA.Get_Info_Points_SHELL(
                    csimodel,
                    item_info.Name
                    ).ToArray

                item_info.SectionProperty = ZENLELIX.CLASS_ETABS_TO_MILEZA.Get_Info_Section_Wall(
                    csimodel,
                    item_info.section
                    )

                L_INFO_AREA_WALL.Add(item_info)

            Next

            Return L_INFO_AREA_WALL

        End Function

        ''' <summary>
        ''' Performs the same reads, in the same order and with the same inputs, as
        ''' ToListof_InfoBase_Walls, and returns an equivalent list.
        ''' </summary>
        Public Function ToListof_InfoBase_WallsSTEP(ByVal csimodel As ETABSv17.cSapModel) As List(Of sInfo_AreaWalls)

            Dim ret As Integer = -1
            Dim L_INFO_AREA_WALL As List(Of sInfo_AreaWalls) = New List(Of sInfo_AreaWalls)()

            For Each iArea As String In elementsname

                Dim item_info As sInfo_AreaWalls = New sInfo_AreaWalls()

                item_info.Name = iArea

                ret = csimodel.AreaObj.GetGUID(
                    item_info.Name,
                    item_info.GUID)

                ret = csimodel.AreaObj.GetLabelFromName(
                    iArea,
                    item_info.Label,
                    item_info.Story)

                ret = csimodel.AreaObj.GetProperty(
                    item_info.Name,
                    item_info.section)

                item_info.Points = ZENLELIX.CLASS_ETABS_TO_MILEZA.Get_Info_Points_SHELL(
                    csimodel,
                    item_info.Name
                    ).ToArray

                item_info.SectionProperty = ZENLELIX.CLASS_ETABS_TO_MILEZA.Get_Info_Section_Wall(
                    csimodel,
                    item_info.section
                    )

                L_INFO_AREA_WALL.Add(item_info)

            Next

            Return L_INFO_AREA_WALL

        End Function

        ''' <summary>
        ''' Passes L_AreaFloor straight to the Tekla writer, so it should hold the list built by
        ''' ToListof_InfoBase_Floor.
        ''' </summary>
        Public Function ToListof_TeklaFloors() As List(Of Tekla.Structures.Model.ContourPlate)

            Return MILEZA.BIMLINK.WRITERS.cWrite_Tekla2019.Get_ListOf_Floors_From_InfoAreaFloor(
                    L_AreaFloor
                )

        End Function

        ''' <summary>
        ''' Passes L_AreaWall straight to the Tekla writer, so it should hold the list built by
        ''' ToListof_InfoBase_Walls.
        ''' </summary>
        Public Function ToListof_TeklaWalls_HELIX() As List(Of Tekla.Structures.Model.Beam)

            Return MILEZA.BIMLINK.WRITERS.cWrite_Tekla2019.Get_ListOf_HelixWalls_From_InfoAreaWall(
                L_AreaWall
                )

        End Function

        ''' <summary>
        ''' Filters this value's own arrays without calling ETABS. It gives meaningful results on
        ''' values from To_Areas_Type_*, where elementstype holds orientations. Example: names {W1,
        ''' S1, W2} with types {Wall, Floor, Wall} and i_frame_type Wall give names {W1, W2} and
        ''' count 2. Filtering a To_Areas_Type_Walls result by Floor gives an empty result.
        ''' </summary>
        Public Function get_areas_filter_by_AreaDesignOrientation(i_frame_type As ETABSv17.eAreaDesignOrientation) As sDB_Areas
            Dim ret As Integer

            Dim _COL_OUT_INT As List(Of Integer)
            Dim _COL_OUT_STR As List(Of String)
            Dim _getareas_filter_by_frametype As sDB_Areas
            _COL_OUT_INT = New List(Of Integer)
            _COL_OUT_STR = New List(Of String)
            _getareas_filter_by_frametype = New sDB_Areas
            ret = -1

            For iNAMES As Integer = 0 To Me.numberofnames - 1 Step 1
                ' The enum argument is compared by value with the Integer stored in elementstype.
                If i_frame_type = Me.elementstype(iNAMES) Then
                    _COL_OUT_STR.Add(Me.elementsname(iNAMES))
                    _COL_OUT_INT.Add(Me.elementstype(iNAMES))
                End If
            Next

            _getareas_filter_by_frametype.elementsname = _COL_OUT_STR.ToArray
            _getareas_filter_by_frametype.elementstype = _COL_OUT_INT.ToArray
            _getareas_filter_by_frametype.numberofnames = _COL_OUT_STR.Count

            Return _getareas_filter_by_frametype
        End Function

        Public Property NUMBERNAMES As Integer

        Public Property MYNAMES As String()

        Public Property DESIGNORIENTATION As eAreaDesignOrientation()

        Public Property NUMBERBOUNDARIES As Integer

        Public Property POINTDELIMITER As Integer()

        Public Property POINTNAMES As String()

        Public Property PROPNAMES As String()

        Public Property STORYNAMES As String()

        Public Property POINTNAMES_1 As String()

        Public Property POINTNAMES_2 As String()

        Public Property POINTNAMESX1 As Double()

        Public Property POINTNAMESY1 As Double()

        Public Property POINTNAMESZ1 As Double()

        Public Property POINTNAMESX2 As Double()

        Public Property POINTNAMESY2 As Double()

        Public Property POINTNAMESZ2 As Double()

        Public Property OFFSETS_X1 As Double()

        Public Property OFFSETS_Y1 As Double()

        Public Property OFFSETS_Z1 As Double()

        Public Property OFFSETS_X2 As Double()

        Public Property OFFSETS_Y2 As Double()

        Public Property OFFSETS_Z2 As Double()

        Public Property ANGLE1 As Double()

        Public Property COORDINATE As String

        Public Property CARDINALPOINTS As Integer()

    End Structure
End Namespace

' Reads structural data out of an open model through the ETABSv17 cSapModel API and turns it into
' the program's sInfo_* and sDB_* records. Bulk calls (GetAllPoints, GetAllFrames, GetAllAreas,
' GetNameList) fill sDB_* holders made of parallel arrays, and per-item calls then fill one record
' for each name. The section dictionaries dic_Frame, dic_Wall and dic_Floor must be filled before
' frame or area objects are built, because those builders look up each object's section by name.
' The model dictionaries serve later lookups that make no further API calls. Each API call stores
' its status in callresult, and csimodel must be set before any method runs.
Imports OBRAVEL.MILEZA.BIMLINK.INFO
Imports OBRAVEL.MILEZA.BIMLINK.INFO_STRUCTURES
Imports OBRAVEL.MILEZA.BIMLINK.TOOLS


Namespace READERS

    ''' <summary>
    ''' MustInherit, so it is only used through a derived class. Its members take their inputs from
    ''' the properties below rather than from arguments, so those properties must be set before the
    ''' readers are called.
    ''' </summary>
    Public MustInherit Class cRead_ETABS
        Protected zenlelixObject As ETABSv17.cOAPI
        ''' <summary>
        ''' Every API call in this class goes through this model reference, so each method raises a
        ''' NullReferenceException while it is Nothing.
        ''' </summary>
        Public Property csimodel As ETABSv17.cSapModel
        ''' <summary>
        ''' Material type filter read only by Get_SDB_Materials, and through it by
        ''' Get_ListOf_Materials.
        ''' </summary>
        Public Property eMatTypeProp As ETABSv17.eMatType
        Public Property eFrameDesignOrientationProp As ETABSv17.eFrameDesignOrientation
        Public Property eAreaDesignOrientationProp As ETABSv17.eAreaDesignOrientation
        ''' <summary>
        ''' Works as both filter and tag. The parameterless section readers ask GetNameList for
        ''' names of this type only, and every section reader, list or single, copies this value
        ''' into EFramePropType. Set it to the type that matches the reader before calling.
        ''' </summary>
        Public Property eFramePropTypeProp As ETABSv17.eFramePropType
        'DICCIONARIOS
        Public Property dic_Materials As SortedDictionary(Of String, sInfo_MatProps)
        ''' <summary>
        ''' Keyed by frame section name. Get_ListOf_Model_Frames looks up each frame's section here,
        ''' so a section missing from it raises KeyNotFoundException during that build.
        ''' </summary>
        Public Property dic_Frame As SortedDictionary(Of String, sInfo_Section_Frame)
        ''' <summary>
        ''' Keyed by wall section name and read by both wall builders; a wall whose section is
        ''' absent makes the SortedDictionary indexer throw.
        ''' </summary>
        Public Property dic_Wall As SortedDictionary(Of String, sInfo_AreaSection)
        ''' <summary>
        ''' Keyed by floor section name and read by Get_SDB_Model_Floors_and_Walls for every floor
        ''' area; an absent section throws KeyNotFoundException.
        ''' </summary>
        Public Property dic_Floor As SortedDictionary(Of String, sInfo_AreaSection)

        ''' <summary>
        ''' Cache of model objects keyed by object name. The *_Dictionary and *_From_dicc getters
        ''' read these without any API call and throw on an unknown name.
        ''' </summary>
        Public Property dic_model_Points As SortedDictionary(Of String, sInfo_Point)
        Public Property dic_model_Frames As SortedDictionary(Of String, sInfo_FrameBase)
        Public Property dic_model_Floors As SortedDictionary(Of String, sInfo_AreaFloor)
        Public Property dic_model_Walls As SortedDictionary(Of String, sInfo_AreaWalls)
        Public Property dic_model_Areas As SortedDictionary(Of String, Integer)
        ''' <summary>
        ''' Status of the most recent API call, overwritten by each call and starting at -1. Only
        ''' the two area section readers test it, treating 0 as success.
        ''' </summary>
        Protected callresult As Integer = -1

        ''' <summary>
        ''' Reads every point of the model in one GetAllPoints call into parallel name and
        ''' coordinate arrays, then converts them to sInfo_Point records through the tools class.
        ''' The FatherName tag marks the holder as the whole-model point set.
        ''' </summary>
        Protected Function Get_ListOf_InfoPoints_From_Model() As List(Of sInfo_Point)
            Dim base_Database_Points As New sDB_Points
            base_Database_Points.FatherName = "ETABS_DB_POINTS"
            Me.callresult = Me.csimodel.PointObj.GetAllPoints(base_Database_Points.numberofnames, base_Database_Points.P_names, base_Database_Points.X, base_Database_Points.Y, base_Database_Points.Z)
            base_Database_Points.L_InfoPoints = BIMLINK.TOOLS.cTool_BIMLINKV21.cType_sDB_Point_to_ListOfPoints(base_Database_Points)
            Return base_Database_Points.L_InfoPoints
        End Function


        ''' <summary>
        ''' Builds wall section records. GetNameList returns area property names and GetWall is
        ''' tried on each. Only names for which it returns 0 are kept, so the same name list yields
        ''' walls here and slabs in the floor reader.
        ''' </summary>
        Protected Function Get_ListOf_Info_AreaSection_Wall() As List(Of sInfo_AreaSection)
            Dim base_ = New List(Of sInfo_AreaSection)

            Dim BASE_Database_Areas As New sDB_Areas
            Me.callresult = Me.csimodel.PropArea.GetNameList(BASE_Database_Areas.numberofnames, BASE_Database_Areas.elementsname, 0)
            For Each name_wall In BASE_Database_Areas.elementsname
                Dim Info_Area = New sInfo_AreaSection
                Info_Area.name = name_wall

                ' GetWall fills wallprop, the shell type, material, thickness, color, notes and
                ' GUID of the record through its out arguments.
                Me.callresult = Me.csimodel.PropArea.GetWall(Info_Area.name, Info_Area.wallprop, Info_Area.eshelltype, Info_Area.matprop, Info_Area.thickness, Info_Area.color, Info_Area.Notes, Info_Area.GUID)
                If (Me.callresult = 0) Then
                    base_.Add(Info_Area)
                End If
            Next
            Return base_
        End Function
        ''' <summary>
        ''' Counterpart of the wall reader: it uses the same name list, but GetSlab fills slabtype
        ''' instead of wallprop. For example, with three area properties of which GetSlab returns 0
        ''' for one, the result has one entry.
        ''' </summary>
        Protected Function Get_ListOf_Info_AreaSection_Floors() As List(Of sInfo_AreaSection)
            Dim base_ = New List(Of sInfo_AreaSection)

            Dim BASE_Database_Areas As New sDB_Areas
            Me.callresult = Me.csimodel.PropArea.GetNameList(BASE_Database_Areas.numberofnames, BASE_Database_Areas.elementsname, 0)
            For Each objname In BASE_Database_Areas.elementsname
                Dim Info_Area = New sInfo_AreaSection
                Info_Area.name = objname

                Me.callresult = Me.csimodel.PropArea.GetSlab(Info_Area.name, Info_Area.slabtype, Info_Area.eshelltype, Info_Area.matprop, Info_Area.thickness, Info_Area.color, Info_Area.Notes, Info_Area.GUID)
                If (Me.callresult = 0) Then
                    base_.Add(Info_Area)
                End If
            Next

            Return base_
        End Function

        ''' <summary>
        ''' Only numberofnames and elementsname of the holder are filled here; the material records
        ''' themselves come from Get_ListOf_Materials.
        ''' </summary>
        Protected Function Get_SDB_MaterialsConcrete() As sDB_Materials
            Dim WSDB_MATERIALS = New sDB_Materials
            Try
                ' Any exception is passed on to the caller.
                Me.callresult = Me.csimodel.PropMaterial.GetNameList(WSDB_MATERIALS.numberofnames, WSDB_MATERIALS.elementsname, ETABSv17.eMatType.Concrete)

            Catch ex As Exception
                Throw
            End Try
            Return WSDB_MATERIALS
        End Function
        ''' <summary>
        ''' Steel counterpart of the concrete name reader. The bare Throw rethrows the caught
        ''' exception with its original stack trace.
        ''' </summary>
        Protected Function Get_SDB_MaterialsSTEEL() As sDB_Materials
            Dim WSDB_MATERIALS = New sDB_Materials
            Try
                Me.callresult = Me.csimodel.PropMaterial.GetNameList(WSDB_MATERIALS.numberofnames, WSDB_MATERIALS.elementsname, ETABSv17.eMatType.Steel)

            Catch ex As Exception
                Throw
            End Try
            Return WSDB_MATERIALS
        End Function

        ''' <summary>
        ''' Lists all sections of the type in eFramePropTypeProp and reads each one as a circle,
        ''' filling only T3 among the dimensions. Entries are added whatever GetCircle returns, so a
        ''' record may carry little more than its name and type tag.
        ''' </summary>
        Protected Function GetCircle() As List(Of sInfo_Section_Frame)
            Dim base_ = New List(Of sInfo_Section_Frame)
            ' numberNAMES and elementsname are out arguments. The empty starting array keeps the
            ' For Each below from failing if the call leaves it unchanged.
            Dim numberNAMES = -1, elementsname = New String() {}
            Me.callresult = Me.csimodel.PropFrame.GetNameList(numberNAMES, elementsname, Me.eFramePropTypeProp)

            For Each framesection_name As String In elementsname
                Dim infoFrameSection = New sInfo_Section_Frame
                infoFrameSection.name = framesection_name
                infoFrameSection.EFramePropType = Me.eFramePropTypeProp

                Me.callresult = Me.csimodel.PropFrame.GetCircle(infoFrameSection.name, infoFrameSection.fileName, infoFrameSection.matprop, infoFrameSection.T3, infoFrameSection.color, infoFrameSection.Notes, infoFrameSection.GUID)
                base_.Add(infoFrameSection)
            Next

            Return base_
        End Function
        ''' <summary>
        ''' Reads one named section as a circle without checking its real type. EFramePropType is
        ''' copied from eFramePropTypeProp, not read from the model, and callresult holds the
        ''' outcome.
        ''' </summary>
        Public Function GetCircle(name As String) As sInfo_Section_Frame
            Dim infoFrameSection = New sInfo_Section_Frame
            infoFrameSection.name = name
            infoFrameSection.EFramePropType = Me.eFramePropTypeProp
            Me.callresult = Me.csimodel.PropFrame.GetCircle(infoFrameSection.name, infoFrameSection.fileName, infoFrameSection.matprop, infoFrameSection.T3, infoFrameSection.color, infoFrameSection.Notes, infoFrameSection.GUID)
            Return infoFrameSection
        End Function

        ''' <summary>
        ''' Single-name rectangle reader that fills T3 and T2. Like the other single readers, it
        ''' returns the record even when the call fails.
        ''' </summary>
        Public Function GetRectangular(name As String) As sInfo_Section_Frame
            Dim infoFrameSection = New sInfo_Section_Frame
            infoFrameSection.name = name
            infoFrameSection.EFramePropType = Me.eFramePropTypeProp
            Me.callresult = Me.csimodel.PropFrame.GetRectangle(infoFrameSection.name, infoFrameSection.fileName, infoFrameSection.matprop, infoFrameSection.T3, infoFrameSection.T2, infoFrameSection.color, infoFrameSection.Notes, infoFrameSection.GUID)
            Return infoFrameSection
        End Function
        ''' <summary>
        ''' Rectangle list reader. It needs eFramePropTypeProp set to the rectangular type, because
        ''' GetNameList filters on it while GetRectangle is applied to every returned name.
        ''' </summary>
        Protected Function GetRectangular() As List(Of sInfo_Section_Frame)
            Dim base_ = New List(Of sInfo_Section_Frame)
            Dim numberNAMES = -1, elementsname = New String() {}
            Me.callresult = Me.csimodel.PropFrame.GetNameList(numberNAMES, elementsname, Me.eFramePropTypeProp)

            For Each framesection_name As String In elementsname
                Dim infoFrameSection = New sInfo_Section_Frame
                infoFrameSection.name = framesection_name
                infoFrameSection.EFramePropType = Me.eFramePropTypeProp

                Me.callresult = Me.csimodel.PropFrame.GetRectangle(infoFrameSection.name, infoFrameSection.fileName, infoFrameSection.matprop, infoFrameSection.T3, infoFrameSection.T2, infoFrameSection.color, infoFrameSection.Notes, infoFrameSection.GUID)
                base_.Add(infoFrameSection)
            Next
            Return base_
        End Function

        ''' <summary>
        ''' Angle reader: besides T3 and T2 it fills TF and TW.
        ''' </summary>
        Public Function GetAngle(name As String) As sInfo_Section_Frame
            Dim infoFrameSection = New sInfo_Section_Frame
            infoFrameSection.name = name
            infoFrameSection.EFramePropType = Me.eFramePropTypeProp
            Me.callresult = Me.csimodel.PropFrame.GetAngle(infoFrameSection.name, infoFrameSection.fileName, infoFrameSection.matprop, infoFrameSection.T3, infoFrameSection.T2, infoFrameSection.TF, infoFrameSection.TW, infoFrameSection.color, infoFrameSection.Notes, infoFrameSection.GUID)

            Return infoFrameSection
        End Function
        ''' <summary>
        ''' Angle list reader; the names come from the eFramePropTypeProp filter, so that property
        ''' must name the angle type for the GetAngle calls to match.
        ''' </summary>
        Protected Function GetAngle() As List(Of sInfo_Section_Frame)
            Dim base_ = New List(Of sInfo_Section_Frame)
            Dim numberNAMES = -1, elementsname = New String() {}
            Me.callresult = Me.csimodel.PropFrame.GetNameList(numberNAMES, elementsname, Me.eFramePropTypeProp)

            For Each framesection_name As String In elementsname
                Dim infoFrameSection = New sInfo_Section_Frame
                infoFrameSection.name = framesection_name
                infoFrameSection.EFramePropType = Me.eFramePropTypeProp

                Me.callresult = Me.csimodel.PropFrame.GetAngle(infoFrameSection.name, infoFrameSection.fileName, infoFrameSection.matprop, infoFrameSection.T3, infoFrameSection.T2, infoFrameSection.TF, infoFrameSection.TW, infoFrameSection.color, infoFrameSection.Notes, infoFrameSection.GUID)
                base_.Add(infoFrameSection)
            Next

            Return base_
        End Function

        ''' <summary>
        ''' Pipe reader: fills T3 and TW only, so T2, TF, T2B and TfB keep their default values.
        ''' </summary>
        Public Function GetPipe(name As String) As sInfo_Section_Frame
            Dim infoFrameSection = New sInfo_Section_Frame
            infoFrameSection.name = name
            infoFrameSection.EFramePropType = Me.eFramePropTypeProp
            Me.callresult = Me.csimodel.PropFrame.GetPipe(infoFrameSection.name, infoFrameSection.fileName, infoFrameSection.matprop, infoFrameSection.T3, infoFrameSection.TW, infoFrameSection.color, infoFrameSection.Notes, infoFrameSection.GUID)

            Return infoFrameSection
        End Function
        ''' <summary>
        ''' Pipe list reader; same filter rule as the other list readers, and records are added
        ''' whatever GetPipe returns.
        ''' </summary>
        Protected Function GetPipe() As List(Of sInfo_Section_Frame)
            Dim base_ = New List(Of sInfo_Section_Frame)
            Dim numberNAMES = -1, elementsname = New String() {}
            Me.callresult = Me.csimodel.PropFrame.GetNameList(numberNAMES, elementsname, Me.eFramePropTypeProp)

            For Each framesection_name As String In elementsname
                Dim infoFrameSection = New sInfo_Section_Frame
                infoFrameSection.name = framesection_name
                infoFrameSection.EFramePropType = Me.eFramePropTypeProp

                Me.callresult = Me.csimodel.PropFrame.GetPipe(infoFrameSection.name, infoFrameSection.fileName, infoFrameSection.matprop, infoFrameSection.T3, infoFrameSection.TW, infoFrameSection.color, infoFrameSection.Notes, infoFrameSection.GUID)
                base_.Add(infoFrameSection)
            Next

            Return base_
        End Function


        ''' <summary>
        ''' Box sections are read with the API's GetTube call, which fills T3, T2, TF and TW.
        ''' </summary>
        Public Function GetBox(name As String) As sInfo_Section_Frame
            Dim infoFrameSection = New sInfo_Section_Frame
            infoFrameSection.name = name
            infoFrameSection.EFramePropType = Me.eFramePropTypeProp
            Me.callresult = Me.csimodel.PropFrame.GetTube(infoFrameSection.name, infoFrameSection.fileName, infoFrameSection.matprop, infoFrameSection.T3, infoFrameSection.T2, infoFrameSection.TF, infoFrameSection.TW, infoFrameSection.color, infoFrameSection.Notes, infoFrameSection.GUID)
            Return infoFrameSection
        End Function
        ''' <summary>
        ''' Box list reader using GetTube on every name returned for eFramePropTypeProp.
        ''' </summary>
        Protected Function GetBox() As List(Of sInfo_Section_Frame)
            Dim base_ = New List(Of sInfo_Section_Frame)
            Dim numberNAMES = -1, elementsname = New String() {}
            Me.callresult = Me.csimodel.PropFrame.GetNameList(numberNAMES, elementsname, Me.eFramePropTypeProp)

            For Each framesection_name As String In elementsname
                Dim infoFrameSection = New sInfo_Section_Frame
                infoFrameSection.name = framesection_name
                infoFrameSection.EFramePropType = Me.eFramePropTypeProp

                Me.callresult = Me.csimodel.PropFrame.GetTube(infoFrameSection.name, infoFrameSection.fileName, infoFrameSection.matprop, infoFrameSection.T3, infoFrameSection.T2, infoFrameSection.TF, infoFrameSection.TW, infoFrameSection.color, infoFrameSection.Notes, infoFrameSection.GUID)
                base_.Add(infoFrameSection)
            Next

            Return base_
        End Function

        ''' <summary>
        ''' I-section reader, the only reader that fills T2B and TfB in addition to T3, T2, TF and
        ''' TW.
        ''' </summary>
        Public Function GetISection(name As String) As sInfo_Section_Frame
            Dim infoFrameSection = New sInfo_Section_Frame
            infoFrameSection.name = name
            infoFrameSection.EFramePropType = Me.eFramePropTypeProp
            Me.callresult = Me.csimodel.PropFrame.GetISection(infoFrameSection.name, infoFrameSection.fileName, infoFrameSection.matprop, infoFrameSection.T3, infoFrameSection.T2, infoFrameSection.TF, infoFrameSection.TW, infoFrameSection.T2B, infoFrameSection.TfB, infoFrameSection.color, infoFrameSection.Notes, infoFrameSection.GUID)
            Return infoFrameSection
        End Function
        ''' <summary>
        ''' I-section list reader; each returned name gets a GetISection call with all six dimension
        ''' fields.
        ''' </summary>
        Protected Function GetISection() As List(Of sInfo_Section_Frame)
            Dim base_ = New List(Of sInfo_Section_Frame)
            Dim numberNAMES = -1, elementsname = New String() {}
            Me.callresult = Me.csimodel.PropFrame.GetNameList(numberNAMES, elementsname, Me.eFramePropTypeProp)

            For Each framesection_name As String In elementsname
                Dim infoFrameSection = New sInfo_Section_Frame
                infoFrameSection.name = framesection_name
                infoFrameSection.EFramePropType = Me.eFramePropTypeProp

                Me.callresult = Me.csimodel.PropFrame.GetISection(infoFrameSection.name, infoFrameSection.fileName, infoFrameSection.matprop, infoFrameSection.T3, infoFrameSection.T2, infoFrameSection.TF, infoFrameSection.TW, infoFrameSection.T2B, infoFrameSection.TfB, infoFrameSection.color, infoFrameSection.Notes, infoFrameSection.GUID)
                base_.Add(infoFrameSection)
            Next

            Return base_
        End Function


        ''' <summary>
        ''' Channel reader; it fills the same four dimensions as the angle reader: T3, T2, TF and
        ''' TW.
        ''' </summary>
        Public Function GetChannel(name As String) As sInfo_Section_Frame
            Dim infoFrameSection = New sInfo_Section_Frame
            infoFrameSection.name = name
            infoFrameSection.EFramePropType = Me.eFramePropTypeProp
            Me.callresult = Me.csimodel.PropFrame.GetChannel(infoFrameSection.name, infoFrameSection.fileName, infoFrameSection.matprop, infoFrameSection.T3, infoFrameSection.T2, infoFrameSection.TF, infoFrameSection.TW, infoFrameSection.color, infoFrameSection.Notes, infoFrameSection.GUID)

            Return infoFrameSection
        End Function
        ''' <summary>
        ''' Channel list reader following the same filter-then-read pattern as the others.
        ''' </summary>
        Protected Function GetChannel() As List(Of sInfo_Section_Frame)
            Dim base_ = New List(Of sInfo_Section_Frame)
            Dim numberNAMES = -1, elementsname = New String() {}
            Me.callresult = Me.csimodel.PropFrame.GetNameList(numberNAMES, elementsname, Me.eFramePropTypeProp)

            For Each framesection_name As String In elementsname
                Dim infoFrameSection = New sInfo_Section_Frame
                infoFrameSection.name = framesection_name
                infoFrameSection.EFramePropType = Me.eFramePropTypeProp

                Me.callresult = Me.csimodel.PropFrame.GetChannel(infoFrameSection.name, infoFrameSection.fileName, infoFrameSection.matprop, infoFrameSection.T3, infoFrameSection.T2, infoFrameSection.TF, infoFrameSection.TW, infoFrameSection.color, infoFrameSection.Notes, infoFrameSection.GUID)
                base_.Add(infoFrameSection)
            Next

            Return base_
        End Function

        ''' <summary>
        ''' One GetAllFrames call fills the sDB_Frames holder with parallel arrays, all indexed
        ''' alike: names, properties, stories, end point names and coordinates, angle, offsets and
        ''' cardinal point.
        ''' </summary>
        Protected Function Get_SDB_ModelFrames() As sDB_Frames
            Dim base_Database_Frames As New sDB_Frames
            Me.callresult = Me.csimodel.FrameObj.GetAllFrames(base_Database_Frames.NumberNames, base_Database_Frames.MyName, base_Database_Frames.PropName, base_Database_Frames.StoryName, base_Database_Frames.PointName1, base_Database_Frames.PointName2, base_Database_Frames.Point1X, base_Database_Frames.Point1Y, base_Database_Frames.Point1Z, base_Database_Frames.Point2X, base_Database_Frames.Point2Y, base_Database_Frames.Point2Z, base_Database_Frames.Angle, base_Database_Frames.Offset1X, base_Database_Frames.Offset2X, base_Database_Frames.Offset1Y, base_Database_Frames.Offset2Y, base_Database_Frames.Offset1Z, base_Database_Frames.Offset2Z, base_Database_Frames.CardinalPoint)
            Return base_Database_Frames
        End Function
        ''' <summary>
        ''' Uses the bulk call only for its frame names, then rebuilds each frame by name through
        ''' the overload below, so each frame costs several further API calls.
        ''' </summary>
        Protected Function Get_ListOf_Model_Frames() As List(Of sInfo_FrameBase)
            Dim ListInfoFrames = New List(Of sInfo_FrameBase)
            Dim base_Database_Frames As New sDB_Frames
            base_Database_Frames = Me.Get_SDB_ModelFrames()
            ListInfoFrames = New List(Of sInfo_FrameBase)
            ListInfoFrames = Get_ListOf_Model_Frames(base_Database_Frames.MyName)
            Return ListInfoFrames
        End Function

        ''' <summary>
        ''' For each frame, reads its GUID, label and story, section name, then its two end points
        ''' with coordinates. The section record comes from dic_Frame, so dic_Frame must already
        ''' hold every section in use. Rigidity, local axes and insertion point are then read by the
        ''' record's own methods against the same model.
        ''' </summary>
        Protected Function Get_ListOf_Model_Frames(elementsname As String()) As List(Of sInfo_FrameBase)
            Dim ListInfoFrames = New List(Of sInfo_FrameBase)

            For Each member_name As String In elementsname
                Dim infoFrame = New sInfo_FrameBase
                infoFrame.Name = member_name
                Me.callresult = Me.csimodel.FrameObj.GetGUID(infoFrame.Name, infoFrame.GUID)
                Me.callresult = Me.csimodel.FrameObj.GetLabelFromName(infoFrame.Name, infoFrame.Label, infoFrame.Story)
                Me.callresult = Me.csimodel.FrameObj.GetSection(infoFrame.Name, infoFrame.Section, infoFrame.i_SAuto)
                ' Yields the two end points from FrameObj.GetPoints, each with its own
                ' GetCoordCartesian call.
                infoFrame.Points = Me.Get_ListOf_InfoPoints_From_Framebj(infoFrame.Name).ToArray


                ' A missing key throws KeyNotFoundException and stops the whole list from being
                ' built.
                infoFrame.SectionProperty = Me.dic_Frame(infoFrame.Section)
                infoFrame.Rigidity = infoFrame.get_Info_Rigidity(Me.csimodel)
                infoFrame.LocalAxes = infoFrame.get_info_LocalAxes(Me.csimodel)
                infoFrame.InsertionPoint = infoFrame.get_Info_cardinalPoint(Me.csimodel)
                ListInfoFrames.Add(infoFrame)
            Next

            Return ListInfoFrames
        End Function

        ''' <summary>
        ''' Splits all area objects into floors and walls from one GetAllAreas call. The call
        ''' returns the boundary points of all areas in a single flat array. POINTDELIMITER(i) is
        ''' the index of the last point of area i, so area i owns the points from just after the
        ''' previous delimiter up to and including its own. The finished lists are stored on the
        ''' returned holder.
        ''' </summary>
        Protected Function Get_SDB_Model_Floors_and_Walls() As sDB_Areas
            Dim base_Database_Areas As New sDB_Areas
            Me.callresult = Me.csimodel.AreaObj.GetAllAreas(base_Database_Areas.NUMBERNAMES, base_Database_Areas.MYNAMES, base_Database_Areas.DESIGNORIENTATION, base_Database_Areas.NUMBERBOUNDARIES, base_Database_Areas.POINTDELIMITER, base_Database_Areas.POINTNAMES, base_Database_Areas.POINTNAMESX1, base_Database_Areas.POINTNAMESY1, base_Database_Areas.POINTNAMESZ1)

            Dim L_AreaWall As New List(Of sInfo_AreaWalls)
            Dim L_areafloor As New List(Of sInfo_AreaFloor)
            ' pointlimit_max holds the first point index of the current area and pointlimit_min
            ' its last, despite the names.
            Dim pointlimit_max = 0
            Dim pointlimit_min = 0
            ' label, Story, section and GUID are declared once and refilled by the calls at the
            ' top of each iteration before they are copied into a record.
            Dim ObjDesignOrientation As ETABSv17.eAreaDesignOrientation = ETABSv17.eAreaDesignOrientation.Other
            Dim label As String = String.Empty
            Dim Story As String = String.Empty
            Dim section As String = String.Empty
            Dim GUID As String = String.Empty


            For i = 0 To base_Database_Areas.NUMBERNAMES - 1
                Dim myname As String = base_Database_Areas.MYNAMES(i)
                Me.callresult = Me.csimodel.AreaObj.GetLabelFromName(myname, label, Story)
                Me.callresult = Me.csimodel.AreaObj.GetProperty(myname, section)
                Me.callresult = Me.csimodel.AreaObj.GetGUID(myname, GUID)
                ' For example, with delimiters {3, 7}, area 0 takes points 0 to 3; the start then
                ' moves to 4 and area 1 takes points 4 to 7.
                pointlimit_min = base_Database_Areas.POINTDELIMITER(i)

                ' Orientations other than Floor and Wall create no record, but the start index
                ' still advances at the bottom of the loop, so later areas stay aligned with their
                ' points.
                If (base_Database_Areas.DESIGNORIENTATION(i) = ETABSv17.eAreaDesignOrientation.Floor) Then
                    Dim AreaInfo_Floor As New sInfo_AreaFloor
                    AreaInfo_Floor.Name = myname
                    AreaInfo_Floor.Section = section
                    AreaInfo_Floor.Label = label
                    AreaInfo_Floor.Story = Story
                    AreaInfo_Floor.GUID = GUID


                    Dim Info_Point_list As New List(Of sInfo_Point)
                    Dim pointsname As New List(Of String)
                    Dim Points_X As New List(Of Double)
                    Dim Points_Y As New List(Of Double)
                    Dim Points_Z As New List(Of Double)


                    ' Inclusive range over this area's points. Each point is stored both as an
                    ' sInfo_Point and in the parallel name and coordinate lists that become P_i,
                    ' X, Y and Z.
                    For k = pointlimit_max To pointlimit_min
                        Dim apointito = New sInfo_Point
                        apointito.name = base_Database_Areas.POINTNAMES(k)
                        apointito.X = base_Database_Areas.POINTNAMESX1(k)
                        apointito.Y = base_Database_Areas.POINTNAMESY1(k)
                        apointito.Z = base_Database_Areas.POINTNAMESZ1(k)
                        pointsname.Add(base_Database_Areas.POINTNAMES(k))
                        Points_X.Add(base_Database_Areas.POINTNAMESX1(k))
                        Points_Y.Add(base_Database_Areas.POINTNAMESY1(k))
                        Points_Z.Add(base_Database_Areas.POINTNAMESZ1(k))
                        Info_Point_list.Add(apointito)
                    Next
                    AreaInfo_Floor.listPoints = Info_Point_list
                    ' dic_Floor must hold this section name or the indexer throws.
                    AreaInfo_Floor.SectionProperty = Me.dic_Floor(AreaInfo_Floor.Section)
                    AreaInfo_Floor.P_i = pointsname.ToArray
                    AreaInfo_Floor.X = Points_X.ToArray
                    AreaInfo_Floor.Y = Points_Y.ToArray
                    AreaInfo_Floor.Z = Points_Z.ToArray
                    L_areafloor.Add(AreaInfo_Floor)
                ElseIf (base_Database_Areas.DESIGNORIENTATION(i) = ETABSv17.eAreaDesignOrientation.Wall) Then
                    Dim AreaWalls As New sInfo_AreaWalls
                    AreaWalls.Name = myname
                    AreaWalls.section = section
                    AreaWalls.Label = label
                    AreaWalls.Story = Story
                    AreaWalls.GUID = GUID
                    Dim pointsname As New List(Of String)
                    Dim Points_X As New List(Of Double)
                    Dim Points_Y As New List(Of Double)
                    Dim Points_Z As New List(Of Double)
                    Dim Info_Point_list As New List(Of sInfo_Point)

                    ' Same inclusive point range as the floor branch, collected into records and
                    ' parallel arrays.
                    For k = pointlimit_max To pointlimit_min
                        Dim infopoint = New sInfo_Point
                        infopoint.name = base_Database_Areas.POINTNAMES(k)
                        infopoint.X = base_Database_Areas.POINTNAMESX1(k)
                        infopoint.Y = base_Database_Areas.POINTNAMESY1(k)
                        infopoint.Z = base_Database_Areas.POINTNAMESZ1(k)
                        pointsname.Add(base_Database_Areas.POINTNAMES(k))
                        Points_X.Add(base_Database_Areas.POINTNAMESX1(k))
                        Points_Y.Add(base_Database_Areas.POINTNAMESY1(k))
                        Points_Z.Add(base_Database_Areas.POINTNAMESZ1(k))


                        Info_Point_list.Add(infopoint)
                    Next

                    ' Points is assigned before Wall_H is taken as the Z difference between P3 and
                    ' P2 of the record; Wall_tw is copied from the section thickness.
                    AreaWalls.Points = Info_Point_list.ToArray
                    AreaWalls.SectionProperty = Me.dic_Wall(AreaWalls.section)
                    AreaWalls.Wall_H = AreaWalls.P3.Z - AreaWalls.P2.Z
                    AreaWalls.Wall_tw = AreaWalls.SectionProperty.thickness
                    AreaWalls.P_i = pointsname.ToArray
                    AreaWalls.X = Points_X.ToArray
                    AreaWalls.Y = Points_Y.ToArray
                    AreaWalls.Z = Points_Z.ToArray
                    ' numberofpoints equals the inclusive range length, for example 4 for points 4
                    ' to 7.
                    AreaWalls.numberofpoints = pointsname.Count
                    L_AreaWall.Add(AreaWalls)
                End If
                ' Runs for every area, skipped orientations included, moving the start just past
                ' this area's last point.
                pointlimit_max = pointlimit_min + 1

            Next
            base_Database_Areas.L_AreaFloor = L_areafloor
            base_Database_Areas.L_AreaWall = L_AreaWall
            Return base_Database_Areas
        End Function
        ''' <summary>
        ''' Shared diagnostic that writes one grid row per boundary point of each area object into
        ''' the given DataGridView. The grid must take the twelve values of each row array. Passing
        ''' Other lists every area; any other orientation lists only the areas of that orientation.
        ''' </summary>
        Shared Function Test_Read_DB_info_Aeas(csimodel As ETABSv17.cSapModel, dgvREFERENCE As DataGridView, area_DESIGNTYPE As ETABSv17.eAreaDesignOrientation) As Integer
            Dim NumberNAMES As Integer
            Dim name As String() = New String() {}
            Dim orientation As ETABSv17.eAreaDesignOrientation() = New ETABSv17.eAreaDesignOrientation() {}

            Dim myname As String
            Dim areatype As String
            Dim pointlimit_max As Integer
            Dim pointlimit_min As Integer

            Dim ret As Integer
            Dim vv As Integer

            Dim NUMBERPOINTS As Integer = -1
            Dim POINTDELIMITER = New Integer() {}
            Dim POINTNAMES = New String() {}
            Dim POINTNAMESX As Double() = New Double() {}
            Dim POINTNAMESY As Double() = New Double() {}
            Dim POINTNAMESZ As Double() = New Double() {}

            ret = csimodel.AreaObj.GetAllAreas(NumberNAMES, name, orientation, NUMBERPOINTS, POINTDELIMITER, POINTNAMES, POINTNAMESX, POINTNAMESY, POINTNAMESZ)

            Dim dictionary As SortedList(Of Integer, String) = New SortedList(Of Integer, String)()
            dictionary.Add(0, "Number")
            dictionary.Add(1, "Names")
            dictionary.Add(2, "DesignOrient")
            dictionary.Add(3, "N_boundaries")
            dictionary.Add(4, "Point_delimiter")
            dictionary.Add(5, "PointNames")
            dictionary.Add(6, "Xcoors")
            dictionary.Add(7, "Ycoors")
            dictionary.Add(8, "Zcoors")

            dictionary.Add(9, "Label")
            dictionary.Add(10, "Story")
            dictionary.Add(11, "SECTION")


            Dim AreaObjData As Object() = New Object() {}


            Dim nLabel As String = String.Empty
            Dim nStory As String = String.Empty
            Dim nName As String = String.Empty
            pointlimit_min = 0
            pointlimit_max = 0
            areatype = String.Empty
            Dim nAreaSection As String = String.Empty

            ' Each area gets its label, story and section property by name before its point rows
            ' are written.
            For i = 0 To NumberNAMES - 1
                'Get all features Area

                nName = name(i)
                ret = csimodel.AreaObj.GetLabelFromName(nName, nLabel, nStory)
                ret = csimodel.AreaObj.GetProperty(nName, nAreaSection)


                'get main information by area object
                pointlimit_max = CInt(POINTDELIMITER.GetValue(i))
                ' The delimiter read above marks this area's last point; pointlimit_min still
                ' holds its first.
                myname = CStr(name.GetValue(i))
                areatype = orientation(i).ToString()

                'FILTER BY DESIGN ELEMENT

                If (area_DESIGNTYPE = ETABSv17.eAreaDesignOrientation.Other) Then
                    ' Inclusive range from the first to the last point of this area, using the
                    ' same delimiter rule as Get_SDB_Model_Floors_and_Walls.
                    For k = pointlimit_min To pointlimit_max
                        ' vv is the 1-based position of the point in the flat point array, so k =
                        ' 4 gives row number 5.
                        vv = k + 1
                        AreaObjData = New Object() {vv, myname, areatype, pointlimit_min.ToString(), pointlimit_max.ToString(), POINTNAMES.GetValue(k).ToString(), POINTNAMESX(k).ToString(), POINTNAMESY.GetValue(k).ToString(), POINTNAMESZ.GetValue(k).ToString(), nLabel, nStory, nAreaSection}
                        dgvREFERENCE.Rows.Add(AreaObjData)
                    Next
                ElseIf (area_DESIGNTYPE = orientation(i)) Then
                    For k = pointlimit_min To pointlimit_max
                        vv = k + 1
                        AreaObjData = New Object() {vv, myname, areatype, pointlimit_min.ToString(), pointlimit_max.ToString(), POINTNAMES.GetValue(k).ToString(), POINTNAMESX(k).ToString(), POINTNAMESY.GetValue(k).ToString(), POINTNAMESZ.GetValue(k).ToString(), nLabel, nStory, nAreaSection}
                        dgvREFERENCE.Rows.Add(AreaObjData)
                    Next
                End If
                ' The next area starts one past this area's last point, whether or not its rows
                ' were written.
                pointlimit_min = pointlimit_max + 1

            Next

            ' Returns 0 in every case.
            Return 0
        End Function

        ''' <summary>
        ''' Builds wall records for the given area names with separate API calls per wall, unlike
        ''' the bulk path. Points come from AreaObj.GetPoints followed by one coordinate call each,
        ''' and dic_Wall must hold each wall's section.
        ''' </summary>
        Protected Function Get_ListfOf_Info_AreaWalls(wallname As String()) As List(Of sInfo_AreaWalls)
            Dim base_ = New List(Of sInfo_AreaWalls)
            For Each objname In wallname
                Dim Info_Area = New sInfo_AreaWalls
                Info_Area.Name = objname
                Me.callresult = Me.csimodel.AreaObj.GetGUID(Info_Area.Name, Info_Area.GUID)
                Me.callresult = Me.csimodel.AreaObj.GetProperty(Info_Area.Name, Info_Area.section)
                Me.callresult = Me.csimodel.AreaObj.GetLabelFromName(Info_Area.Name, Info_Area.Label, Info_Area.Story)
                Info_Area.Points = Me.Get_ListOf_InfoPoints_From_AreaObj(Info_Area.Name).ToArray


                ' The section lookup comes before Wall_tw because the thickness is read from this
                ' record; Points is already set when Wall_H is taken from P3 and P2.
                Info_Area.SectionProperty = Me.dic_Wall(Info_Area.section)
                Info_Area.Wall_H = Info_Area.P3.Z - Info_Area.P2.Z
                Info_Area.Wall_tw = Info_Area.SectionProperty.thickness

                base_.Add(Info_Area)
            Next
            Return base_
        End Function

        ''' <summary>
        ''' Single-point read: a fresh record named pointname receives X, Y and Z from
        ''' GetCoordCartesian.
        ''' </summary>
        Public Function Get_InfoPoint_FromName(pointname As String) As sInfo_Point
            Dim infopoint = New sInfo_Point
            infopoint.name = pointname
            ' Exceptions from the coordinate call are passed on to the caller.
            Try
                Me.callresult = Me.csimodel.PointObj.GetCoordCartesian(infopoint.name, infopoint.X, infopoint.Y, infopoint.Z)
            Catch ex As Exception
                Throw
            End Try
            Return infopoint
        End Function

        ''' <summary>
        ''' Makes one GetCoordCartesian call per name, in input order. A failing call still adds the
        ''' point with whatever coordinates the record held.
        ''' </summary>
        Public Function Get_ListOf_InfoPoints_FromNamesArray(pointname As String()) As List(Of sInfo_Point)
            Dim L_InfoPoints = New List(Of sInfo_Point)
            For Each pointname_ In pointname
                Dim infopoint = New sInfo_Point
                infopoint.name = pointname_
                Me.callresult = Me.csimodel.PointObj.GetCoordCartesian(infopoint.name, infopoint.X, infopoint.Y, infopoint.Z)
                L_InfoPoints.Add(infopoint)
            Next
            Return L_InfoPoints
        End Function

        ''' <summary>
        ''' Asks the API for the boundary point names of one area object, then resolves each name to
        ''' coordinates.
        ''' </summary>
        Public Function Get_ListOf_InfoPoints_From_AreaObj(fatherName As String) As List(Of sInfo_Point)

            Dim base_Database_Points As New sDB_Points
            base_Database_Points.FatherName = fatherName
            Me.callresult = Me.csimodel.AreaObj.GetPoints(base_Database_Points.FatherName, base_Database_Points.numberofnames, base_Database_Points.P_names)
            base_Database_Points.L_InfoPoints = Me.Get_ListOf_InfoPoints_FromNamesArray(base_Database_Points.P_names)
            Return base_Database_Points.L_InfoPoints
        End Function
        ''' <summary>
        ''' Returns one point list per area name, in input order. The holder is reused, but each
        ''' stored list is a new list from Get_ListOf_InfoPoints_FromNamesArray, so no two entries
        ''' share a list.
        ''' </summary>
        Public Function Get_ListOf_InfoPoints_From_AreaObj(fatherName As String()) As List(Of List(Of sInfo_Point))
            Dim base_Database_Points As New sDB_Points
            Dim returnValue = New List(Of List(Of sInfo_Point))
            For Each fathername_item In fatherName
                base_Database_Points.FatherName = fathername_item
                Me.callresult = Me.csimodel.AreaObj.GetPoints(base_Database_Points.FatherName, base_Database_Points.numberofnames, base_Database_Points.P_names)
                base_Database_Points.L_InfoPoints = Me.Get_ListOf_InfoPoints_FromNamesArray(base_Database_Points.P_names)
                returnValue.Add(base_Database_Points.L_InfoPoints)
            Next

            Return returnValue
        End Function

        ''' <summary>
        ''' A frame has exactly two end points, so the holder is given a two-name array and a count
        ''' of 2 instead of a name list from the API.
        ''' </summary>
        Public Function Get_ListOf_InfoPoints_From_Framebj(fatherName As String) As List(Of sInfo_Point)
            Dim base_Database_Points As New sDB_Points
            base_Database_Points.FatherName = fatherName
            Dim AnInt = String.Empty
            Dim AnInt2 = String.Empty
            Me.callresult = Me.csimodel.FrameObj.GetPoints(base_Database_Points.FatherName, AnInt, AnInt2)
            base_Database_Points.P_names = New String() {AnInt, AnInt2}
            base_Database_Points.numberofnames = 2
            base_Database_Points.L_InfoPoints = Me.Get_ListOf_InfoPoints_FromNamesArray(base_Database_Points.P_names)
            Return base_Database_Points.L_InfoPoints
        End Function
        ''' <summary>
        ''' Plural form of the frame point reader: each frame's pair of end points becomes its own
        ''' list, in input order.
        ''' </summary>
        Public Function Get_ListOf_InfoPoints_From_Framebj(fatherName As String()) As List(Of List(Of sInfo_Point))
            Dim base_Database_Points As New sDB_Points
            Dim returnValue = New List(Of List(Of sInfo_Point))
            For Each fathername_item In fatherName
                base_Database_Points.FatherName = fathername_item
                Dim pointname1 = String.Empty
                Dim pointname2 = String.Empty
                Me.callresult = Me.csimodel.FrameObj.GetPoints(base_Database_Points.FatherName, pointname1, pointname2)
                base_Database_Points.P_names = New String() {pointname1, pointname2}
                base_Database_Points.numberofnames = 2
                base_Database_Points.L_InfoPoints = Me.Get_ListOf_InfoPoints_FromNamesArray(base_Database_Points.P_names)
                returnValue.Add(base_Database_Points.L_InfoPoints)
            Next
            Return returnValue
        End Function


        ''' <summary>
        ''' Cache lookup: reads dic_model_Points, which must already be filled, and throws
        ''' KeyNotFoundException on an unknown name.
        ''' </summary>
        Public Function Get_InfoPoint_FromName_Dictionary(pointname As String) As sInfo_Point
            Return Me.dic_model_Points(pointname)
        End Function

        ''' <summary>
        ''' Resolves each name through dic_model_Points in input order, without any API call.
        ''' </summary>
        Public Function Get_ListOf_InfoPoints_FromNamesArray_Dcitionary(pointname As String()) As List(Of sInfo_Point)
            Dim L_InfoPoints = New List(Of sInfo_Point)
            For Each pointname_ In pointname
                L_InfoPoints.Add(Me.dic_model_Points(pointname_))
            Next
            Return L_InfoPoints
        End Function

        ''' <summary>
        ''' Returns the cached section from dic_Frame; the temporary record only carries the name to
        ''' the lookup.
        ''' </summary>
        Public Function Get_Info_Section_Frames(i_name As String) As sInfo_Section_Frame
            Dim Infoframesection = New sInfo_Section_Frame
            Infoframesection.name = i_name
            Return Me.dic_Frame(Infoframesection.name)
        End Function
        ''' <summary>
        ''' Returns one dic_Frame entry per name in input order; duplicate names give duplicate
        ''' entries.
        ''' </summary>
        Public Function Get_Info_Section_Frames(i_name As String()) As List(Of sInfo_Section_Frame)
            Dim result_ = New List(Of sInfo_Section_Frame)
            For Each framename In i_name
                result_.Add(Me.dic_Frame(framename))
            Next

            Return result_
        End Function


        ''' <summary>
        ''' Cached wall section lookup by name in dic_Wall.
        ''' </summary>
        Public Function Get_Info_Section_Walls(i_name As String) As sInfo_AreaSection
            Dim Infoframesection = New sInfo_AreaSection
            Infoframesection.name = i_name
            Return Me.dic_Wall(Infoframesection.name)
        End Function
        Public Function Get_Info_Section_Walls(i_name As String()) As List(Of sInfo_AreaSection)
            Dim result_ = New List(Of sInfo_AreaSection)
            For Each framename In i_name
                result_.Add(Me.dic_Wall(framename))
            Next

            Return result_
        End Function

        ''' <summary>
        ''' Cached floor section lookup by name in dic_Floor.
        ''' </summary>
        Public Function Get_Info_Section_Floors(i_name As String) As sInfo_AreaSection
            Dim Infoframesection = New sInfo_AreaSection
            Infoframesection.name = i_name
            Return Me.dic_Floor(Infoframesection.name)
        End Function
        Public Function Get_Info_Section_Floors(i_name As String()) As List(Of sInfo_AreaSection)
            Dim result_ = New List(Of sInfo_AreaSection)
            For Each framename In i_name
                result_.Add(Me.dic_Floor(framename))
            Next

            Return result_
        End Function

        ''' <summary>
        ''' Reads from dic_model_Frames with no API calls; the output order follows the input names.
        ''' </summary>
        Public Function Get_ListOf_Model_Frames_FROM_DICC(elementsname As String()) As List(Of sInfo_FrameBase)
            Dim return_list = New List(Of sInfo_FrameBase)

            For Each membername In elementsname
                return_list.Add(Me.dic_model_Frames(membername))
            Next

            Return return_list
        End Function
        ''' <summary>
        ''' Wall records come from dic_model_Walls, floor records below from dic_model_Floors; both
        ''' throw on an unknown name.
        ''' </summary>
        Public Function Get_ListfOf_Model_AreaWalls_From_dicc(wallname As String()) As List(Of sInfo_AreaWalls)
            Dim base_ = New List(Of sInfo_AreaWalls)
            For Each objname In wallname
                base_.Add(Me.dic_model_Walls(objname))
            Next
            Return base_
        End Function
        Public Function Get_ListfOf_Model_AreaFloors_From_dicc(Floorname As String()) As List(Of sInfo_AreaFloor)
            Dim base_ = New List(Of sInfo_AreaFloor)
            For Each objname In Floorname
                base_.Add(Me.dic_model_Floors(objname))
            Next
            Return base_
        End Function


        ''' <summary>
        ''' Reads the material names filtered by eMatTypeProp, then fetches one record per name
        ''' through the overload below.
        ''' </summary>
        Public Function Get_ListOf_Materials() As List(Of sInfo_MatProps)
            Dim material_list = New List(Of sInfo_MatProps)
            Dim sDB_Materials As New sDB_Materials
            sDB_Materials = Get_SDB_Materials()

            material_list = New List(Of sInfo_MatProps)
            material_list = Get_ListOf_Materials(sDB_Materials.elementsname)
            Return material_list

        End Function
        ''' <summary>
        ''' Concrete materials first, then steel, concatenated in that order into one list.
        ''' </summary>
        Public Function Get_ListOf_Materials_ConcreteSteel() As List(Of sInfo_MatProps)
            Dim base_ = New List(Of sInfo_MatProps)
            Dim ConcreteLIst = New sDB_Materials
            ConcreteLIst = Get_SDB_MaterialsConcrete()

            Dim SteelLIst = New sDB_Materials
            SteelLIst = Get_SDB_MaterialsSTEEL()

            base_ = Get_ListOf_Materials(ConcreteLIst.elementsname)
            base_.AddRange(Get_ListOf_Materials(SteelLIst.elementsname))

            Return base_
        End Function

        ''' <summary>
        ''' Makes one GetMaterial call per name, filling type, color, notes and GUID. The record is
        ''' added whether or not the call succeeds.
        ''' </summary>
        Public Function Get_ListOf_Materials(names As String()) As List(Of sInfo_MatProps)
            Dim material_list = New List(Of sInfo_MatProps)
            Dim sDB_Materials As New sDB_Materials
            sDB_Materials = Get_SDB_Materials()

            material_list = New List(Of sInfo_MatProps)
            For Each material_name As String In names
                Dim InfoMatProp = New sInfo_MatProps
                InfoMatProp.Name = material_name
                Me.callresult = Me.csimodel.PropMaterial.GetMaterial(InfoMatProp.Name, InfoMatProp.mattype, InfoMatProp.color, InfoMatProp.Notes, InfoMatProp.GUID)
                material_list.Add(InfoMatProp)
            Next
            Return material_list
        End Function

        ''' <summary>
        ''' numberNames receives the call's status. The count and the names arrive through the
        ''' holder's numberofnames and elementsname.
        ''' </summary>
        Public Function Get_SDB_Materials() As sDB_Materials
            Dim numberNames = -1
            Dim SDB_MATERIALS = New sDB_Materials
            Try
                numberNames = Me.csimodel.PropMaterial.GetNameList(SDB_MATERIALS.numberofnames, SDB_MATERIALS.elementsname, Me.eMatTypeProp)

            Catch ex As Exception
                Throw
            End Try
            Return SDB_MATERIALS
        End Function

        ''' <summary>
        ''' Raw bulk point read: unlike Get_ListOf_InfoPoints_From_Model, it returns the parallel
        ''' arrays without converting them to records.
        ''' </summary>
        Public Function Get_DB_Points_From_DB() As sDB_Points
            Dim numberNames = -1
            Dim Database_Points = New sDB_Points
            Database_Points.FatherName = "ETABS_DB_POINTS"
            numberNames = Me.csimodel.PointObj.GetAllPoints(Database_Points.numberofnames, Database_Points.P_names, Database_Points.X, Database_Points.Y, Database_Points.Z)

            Return Database_Points
        End Function


        ''' <summary>
        ''' One GetAllFrameProperties call fills parallel arrays of names, types and the six
        ''' dimension fields for every frame section.
        ''' </summary>
        Public Function Get_DB_PropSections_From_DB() As sDB_SectionFrame
            Dim numberNames = -1
            Dim DB_FRAMESECTIONS_LIST = New sDB_SectionFrame
            DB_FRAMESECTIONS_LIST.FatherName = "ETABS_DB_FrameSections"
            numberNames = Me.csimodel.PropFrame.GetAllFrameProperties(DB_FRAMESECTIONS_LIST.NumberOfITems, DB_FRAMESECTIONS_LIST.names, DB_FRAMESECTIONS_LIST.EFramePropType, DB_FRAMESECTIONS_LIST.T3, DB_FRAMESECTIONS_LIST.T2,
                                                                          DB_FRAMESECTIONS_LIST.TF, DB_FRAMESECTIONS_LIST.TW, DB_FRAMESECTIONS_LIST.T2B, DB_FRAMESECTIONS_LIST.TfB)
            Return DB_FRAMESECTIONS_LIST

        End Function

        ''' <summary>
        ''' Frame section kinds on the program side, numbered 1 to 40 with no gaps. Nothing in this
        ''' class converts between this enum and eFramePropType.
        ''' </summary>
        Public Enum eFramePropTypeBIM As Integer
            BimLink_I = 1
            BimLink_Channel = 2
            BimLink_T = 3
            BimLink_Angle = 4
            BimLink_DblAngle = 5
            BimLink_Box = 6
            BimLink_Pipe = 7
            BimLink_Rectangular = 8
            BimLink_Circle = 9
            BimLink_General = 10
            BimLink_DbChannel = 11
            BimLink_Auto = 12
            BimLink_SD = 13
            BimLink_Variable = 14
            BimLink_Joist = 15
            BimLink_Bridge = 16
            BimLink_Cold_C = 17
            BimLink_Cold_2C = 18
            BimLink_Cold_Z = 19
            BimLink_Cold_L = 20
            BimLink_Cold_2L = 21
            BimLink_Cold_Hat = 22
            BimLink_BuiltupICoverplate = 23
            BimLink_PCCGirderI = 24
            BimLink_PCCGirderU = 25
            BimLink_BuiltupIHybrid = 26
            BimLink_BuiltupUHybrid = 27
            BimLink_Concrete_L = 28
            BimLink_FilledTube = 29
            BimLink_FilledPipe = 30
            BimLink_EncasedRectangle = 31
            BimLink_EncasedCircle = 32
            BimLink_BucklingRestrainedBrace = 33
            BimLink_CoreBrace_BRB = 34
            BimLink_ConcreteTee = 35
            BimLink_ConcreteBox = 36
            BimLink_ConcretePipe = 37
            BimLink_ConcreteCross = 38
            BimLink_SteelPlate = 39
            BimLink_SteelRod = 40
        End Enum
    End Class

End Namespace

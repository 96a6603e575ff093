' Collects frame members from the current ETABS selection and turns them into info records and
' Tekla beams. Each To_Frames_Type_* method sets this instance's frameTypeCollection to one design
' orientation and reads the selection into a new copy. It keeps only frame objects whose
' orientation matches and returns that copy with trimmed arrays. ToListof_InfoFrameBase then reads
' each kept name back from the model into an sInfo_FrameBase record. The ToListof_Tekla* methods
' hand L_FrameBase to cWrite_Tekla2019, so that list must be assigned first, for instance from
' ToListof_InfoFrameBase.
Imports ETABSv17
Imports OBRAVEL.MILEZA.BIMLINK.INFO_STRUCTURES
Imports OBRAVEL.MILEZA.BIMLINK.READERS.ZENLELIX
Imports OBRAVEL.MILEZA.BIMLINK.WRITERS
Imports Tekla.Structures.Model
Namespace INFO
Public Structure sDB_Frames
    Property FatherName As String
    ''' <summary>
    ''' GetSelected fills these, and the filtered lists then replace them. After filtering,
    ''' numberofnames equals the length of both arrays, and elementstype holds design orientation
    ''' values, not object type codes.
    ''' </summary>
    Property numberofnames As Integer
    Property elementstype As Integer()
    Property elementsname As String()
    Property NumberNames As Integer
    Property MyName As String()
    Property PropName As String()
    Property StoryName As String()
    Property PointName1 As String()
    Property PointName2 As String()
    Property Point1X As Double()
    Property Point1Y As Double()
    Property Point1Z As Double()
    Property Point2X As Double()
    Property Point2Y As Double()
    Property Point2Z As Double()
    Property Angle As Double()
    Property Offset1X As Double()
    Property Offset2X As Double()
    Property Offset1Y As Double()
    Property Offset2Y As Double()
    Property Offset1Z As Double()
    Property Offset2Z As Double()
    Property CardinalPoint() As Integer()
    Property csys As String

    ''' <summary>
    ''' On the instance a To_Frames_Type_* method is called on, this holds the wanted orientation.
    ''' On the returned copy, it holds each GetDesignOrientation result in turn.
    ''' </summary>
    Property frameTypeCollection As eFrameDesignOrientation

    Property L_FrameBase As List(Of sInfo_FrameBase)
    Property L_TeklaBeams As List(Of Beam)
    Property L_TeklaCols As List(Of Beam)
    Property L_TeklaBraces As List(Of Beam)
#Region "   FRAME TYPES"
    Public Function To_Frames_Type_cols(csimodel As cSapModel) As sDB_Frames
        ' Writes the target into this instance, which leaves the copy's own field free for the
        ' per-element results in the loop.
        frameTypeCollection = eFrameDesignOrientation.Column
        Dim sFrame As New sDB_Frames
        Dim lElementstype As New List(Of Integer)
        Dim lelementsname As New List(Of String)
        Dim ret As Integer = -1
        ' GetSelected lists every selected object, not only frames, so the names are filtered by
        ' object type and orientation below.
        ret = csimodel.SelectObj.GetSelected(sFrame.numberofnames, sFrame.elementstype, sFrame.elementsname)
        Dim j As eFrameDesignOrientation
        For actualind = 0 To sFrame.numberofnames - 1
            ' Clears the value left by the previous element, so each element is judged only by its
            ' own query.
            sFrame.frameTypeCollection = eFrameDesignOrientation.Other
            If sFrame.elementstype(actualind) <> eZENLELIXObjectsType.Frame Then Continue For
            ret = csimodel.FrameObj.GetDesignOrientation(sFrame.elementsname(actualind), sFrame.frameTypeCollection)
            ' A name is kept only when the query succeeded (ret = 0) and the orientation matches.
            ' For example, a selection of C1 (column frame), A1 (area) and B1 (beam frame) gives a
            ' column result with numberofnames 1 and elementsname {"C1"}.
            If ret = 0 AndAlso Equals(sFrame.frameTypeCollection, frameTypeCollection) Then
                lelementsname.Add(sFrame.elementsname(actualind))
                lElementstype.Add(sFrame.frameTypeCollection)
            End If
        Next
        ' Overwrites the raw selection arrays so the result holds only matches, in selection
        ' order. With no matches, both arrays are empty and the count is 0.
        sFrame.elementsname = lelementsname.ToArray
        sFrame.elementstype = lElementstype.ToArray
        sFrame.numberofnames = lelementsname.Count
        Return sFrame
    End Function


    ''' <summary>
    ''' Same selection filter as the column version, with Beam as the target orientation.
    ''' </summary>
    Public Function To_Frames_Type_beams(csimodel As cSapModel) As sDB_Frames
        frameTypeCollection = eFrameDesignOrientation.Beam
        Dim sFrame As New sDB_Frames
        Dim lElementstype As New List(Of Integer)
        Dim lelementsname As New List(Of String)
        Dim ret As Integer = -1
        ret = csimodel.SelectObj.GetSelected(sFrame.numberofnames, sFrame.elementstype, sFrame.elementsname)
        Dim j As eFrameDesignOrientation
        For actualind = 0 To sFrame.numberofnames - 1
            sFrame.frameTypeCollection = eFrameDesignOrientation.Other
            If sFrame.elementstype(actualind) <> eZENLELIXObjectsType.Frame Then Continue For
            ret = csimodel.FrameObj.GetDesignOrientation(sFrame.elementsname(actualind), sFrame.frameTypeCollection)
            If ret = 0 AndAlso Equals(sFrame.frameTypeCollection, frameTypeCollection) Then
                lelementsname.Add(sFrame.elementsname(actualind))
                lElementstype.Add(sFrame.frameTypeCollection)
            End If
        Next
        sFrame.elementsname = lelementsname.ToArray
        sFrame.elementstype = lElementstype.ToArray
        sFrame.numberofnames = lelementsname.Count
        Return sFrame
    End Function


    ''' <summary>
    ''' Same selection filter as the column version, with Brace as the target orientation.
    ''' </summary>
    Public Function To_Frames_Type_braces(csimodel As cSapModel) As sDB_Frames
        frameTypeCollection = eFrameDesignOrientation.Brace
        Dim sFrame As New sDB_Frames
        Dim lElementstype As New List(Of Integer)
        Dim lelementsname As New List(Of String)
        Dim ret As Integer = -1
        ret = csimodel.SelectObj.GetSelected(sFrame.numberofnames, sFrame.elementstype, sFrame.elementsname)
        Dim j As eFrameDesignOrientation
        For actualind = 0 To sFrame.numberofnames - 1
            sFrame.frameTypeCollection = eFrameDesignOrientation.Other
            If sFrame.elementstype(actualind) <> eZENLELIXObjectsType.Frame Then Continue For
            ret = csimodel.FrameObj.GetDesignOrientation(sFrame.elementsname(actualind), sFrame.frameTypeCollection)
            If ret = 0 AndAlso Equals(sFrame.frameTypeCollection, frameTypeCollection) Then
                lelementsname.Add(sFrame.elementsname(actualind))
                lElementstype.Add(sFrame.frameTypeCollection)
            End If
        Next
        sFrame.elementsname = lelementsname.ToArray
        sFrame.elementstype = lElementstype.ToArray
        sFrame.numberofnames = lelementsname.Count
        Return sFrame
    End Function

#End Region

    ''' <summary>
    ''' Builds one record per name in this instance's elementsname, so it is meant to run on a
    ''' structure returned by a To_Frames_Type_* method. If elementsname is Nothing, the For Each
    ''' throws.
    ''' </summary>
    Public Function ToListof_InfoFrameBase(csimodel As cSapModel) As List(Of sInfo_FrameBase)

        Dim linfo As New List(Of sInfo_FrameBase)

        Dim ret As Integer = -1
        For Each actualname In elementsname
            Dim InfoBase As New sInfo_FrameBase
            InfoBase.Name = actualname
            ' Identity, label with story, and section come back through ByRef arguments into the
            ' record's fields.
            ret = csimodel.FrameObj.GetGUID(actualname, InfoBase.GUID)
            ret = csimodel.FrameObj.GetLabelFromName(actualname, InfoBase.Label, InfoBase.Story)
            ret = csimodel.FrameObj.GetSection(actualname, InfoBase.Section, InfoBase.i_SAuto)
            InfoBase.Points = CLASS_ETABS_TO_MILEZA.Get_Info_Points_FRAME(csimodel, actualname).ToArray
            ' These helpers are called on InfoBase after Name and Points are set, and each result
            ' is stored back into the same record.
            InfoBase.Rigidity = InfoBase.get_Info_Rigidity(csimodel)
            InfoBase.LocalAxes = InfoBase.get_info_LocalAxes(csimodel)
            InfoBase.InsertionPoint = InfoBase.get_Info_cardinalPoint(csimodel)
            linfo.Add(InfoBase)

        Next

        Return linfo
    End Function
    ''' <summary>
    ''' Reads L_FrameBase, which must already be assigned. The beam and brace versions below have
    ''' the same requirement.
    ''' </summary>
    Public Function ToListof_TeklaCols() As List(Of Beam)
        Return cWrite_Tekla2019.Get_ListOf_Column_From_LofInfoFrames(L_FrameBase)
    End Function
    Public Function ToListof_TeklaBeam() As List(Of Beam)
        Return cWrite_Tekla2019.Get_ListOf_Beams_From_LofInfoFrames(L_FrameBase)
    End Function
    Public Function ToListof_TeklaBraces() As List(Of Beam)
        Return cWrite_Tekla2019.Get_ListOf_Braces_From_LofInfoFrames(L_FrameBase)
    End Function

End Structure
End Namespace

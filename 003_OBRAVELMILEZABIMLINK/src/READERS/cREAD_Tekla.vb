' Converts Tekla Structures objects into MILEZA info records and back. cRead_Tekla keeps a map
' from Tekla material type to ETABS material type and uses it to build material lists. It also
' resolves a beam's profile through dic_FrameSectEQ, which this class never assigns, so a derived
' class must fill it first. CLASS_TEKLA_TO_MILEZA's shared functions turn beam lists, polybeams
' and contour plates into frame, wall and floor records, and turn wall records back into Tekla
' panel beams.
Imports Tekla
Imports Tekla.Structures
Imports Tekla.Structures.Model
Imports Tekla.Structures.Catalogs
Imports System.Text.RegularExpressions
Imports OBRAVEL.MILEZA.BIMLINK.INFO_STRUCTURES
Namespace READERS
Public MustInherit Class cRead_Tekla
    ''' <summary>
    ''' Has exactly five keys, so a material whose type is any other enum value throws
    ''' KeyNotFoundException on lookup.
    ''' </summary>
    Protected dic_MaterialsEQ As SortedDictionary(Of MaterialItem.MaterialItemTypeEnum, ETABSv17.eMatType)
    ''' <summary>
    ''' Keyed by the Tekla profile string, such as a beam's Profile.ProfileString.
    ''' </summary>
    Protected dic_FrameSectEQ As SortedDictionary(Of String, sInfo_Section_Frame)
    Protected Sub New()
        'equivalence dictionary between Tekla material type node and Etabs Material Type
        dic_MaterialsEQ = New SortedDictionary(Of MaterialItem.MaterialItemTypeEnum, ETABSv17.eMatType)
        dic_MaterialsEQ.Add(MaterialItem.MaterialItemTypeEnum.CONCRETE, ETABSv17.eMatType.Concrete)
        dic_MaterialsEQ.Add(MaterialItem.MaterialItemTypeEnum.STEEL, ETABSv17.eMatType.Steel)
        dic_MaterialsEQ.Add(MaterialItem.MaterialItemTypeEnum.REBAR, ETABSv17.eMatType.Rebar)
        ' Cold-formed steel maps to NoDesign rather than Steel.
        dic_MaterialsEQ.Add(MaterialItem.MaterialItemTypeEnum.STEELCOLDFORMED, ETABSv17.eMatType.NoDesign)
        dic_MaterialsEQ.Add(MaterialItem.MaterialItemTypeEnum.Aluminum, ETABSv17.eMatType.Aluminum)
    End Sub
    Public Function Get_ListOf_sInfo_Materials_From_LofMaterialITem(list_of_items As List(Of MaterialItem)) As List(Of sInfo_MatProps)
        Dim _output As New List(Of sInfo_MatProps)
        Dim element As sInfo_MatProps
        For Each item As MaterialItem In list_of_items
            element = New sInfo_MatProps
            element.Name = item.MaterialName
            element.Density = item.ProfileDensity
            ' The indexer throws for an unmapped type, which aborts the whole list.
            element.mattype = dic_MaterialsEQ(item.Type)
            _output.Add(element)
        Next
        Return _output
    End Function
    ''' <summary>
    ''' Keeps only CONCRETE items, so the dictionary lookup below always finds its key.
    ''' </summary>
    Public Function Get_ListOf_sInfo_Materials_From_LofMaterialITem_Concr(list_of_items As List(Of MaterialItem)) As List(Of sInfo_MatProps)
        Dim _output As New List(Of sInfo_MatProps)
        Dim element As sInfo_MatProps
        For Each item As MaterialItem In list_of_items
            If Equals(item.Type, MaterialItem.MaterialItemTypeEnum.CONCRETE) Then
                element = New sInfo_MatProps
                element.Name = item.MaterialName
                element.Density = item.ProfileDensity
                element.mattype = dic_MaterialsEQ(item.Type)
                _output.Add(element)
            End If
        Next
        Return _output
    End Function
    ''' <summary>
    ''' Same as the concrete filter but keeps only STEEL items.
    ''' </summary>
    Public Function Get_ListOf_sInfo_Materials_From_LofMaterialITem_Steel(list_of_items As List(Of MaterialItem)) As List(Of sInfo_MatProps)
        Dim _output As New List(Of sInfo_MatProps)
        Dim element As sInfo_MatProps
        For Each item As MaterialItem In list_of_items
            If Equals(item.Type, MaterialItem.MaterialItemTypeEnum.STEEL) Then
                element = New sInfo_MatProps
                element.Name = item.MaterialName
                element.Density = item.ProfileDensity
                element.mattype = dic_MaterialsEQ(item.Type)
                _output.Add(element)
            End If
        Next
        Return _output
    End Function
    ''' <summary>
    ''' Same as the concrete filter but keeps only REBAR items.
    ''' </summary>
    Public Function Get_ListOf_sInfo_Materials_From_LofMaterialITem_Rebar(list_of_items As List(Of MaterialItem)) As List(Of sInfo_MatProps)
        Dim _output As New List(Of sInfo_MatProps)
        Dim element As sInfo_MatProps
        For Each item As MaterialItem In list_of_items
            If Equals(item.Type, MaterialItem.MaterialItemTypeEnum.REBAR) Then
                element = New sInfo_MatProps
                element.Name = item.MaterialName
                element.Density = item.ProfileDensity
                element.mattype = dic_MaterialsEQ(item.Type)
                _output.Add(element)
            End If
        Next
        Return _output
    End Function
    Public Function Get_InfoFrame_From_TeklaColumn(infoFrame As Beam) As sInfo_FrameBase
        Dim frameinfo As New sInfo_FrameBase
        ' A profile string missing from dic_FrameSectEQ throws KeyNotFoundException.
        frameinfo.SectionProperty = dic_FrameSectEQ(infoFrame.Profile.ProfileString)
        ' Section takes the mapped record's name, not the raw Tekla profile string, unlike the
        ' shared version below.
        frameinfo.Section = dic_FrameSectEQ(infoFrame.Profile.ProfileString).name

        frameinfo.StartPoint = infoFrame.StartPoint
        frameinfo.EndPoint = infoFrame.EndPoint
        Dim infoLa As New sInfo_FrameLocalAxes
        ' Tekla's rotation offset becomes the frame's local-axes angle.
        infoLa.Angle = infoFrame.Position.RotationOffset
        frameinfo.LocalAxes = infoLa
        Return frameinfo
    End Function
End Class
Public NotInheritable Class CLASS_TEKLA_TO_MILEZA
#Region "Get_Infu_For_Mileza"
    ''' <summary>
    ''' Keeps the raw profile string as the section and leaves SectionProperty unset, so it needs no
    ''' equivalence dictionary.
    ''' </summary>
    Public Shared Function Get_InfoFrame_From_TeklaColumn(infoFrame As Beam) As sInfo_FrameBase
        Dim frameinfo As New sInfo_FrameBase
        frameinfo.Section = infoFrame.Profile.ProfileString
        frameinfo.StartPoint = infoFrame.StartPoint
        frameinfo.EndPoint = infoFrame.EndPoint
        Dim infoLa As New sInfo_FrameLocalAxes
        infoLa.Angle = infoFrame.Position.RotationOffset
        frameinfo.LocalAxes = infoLa
        Return frameinfo
    End Function
    ''' <summary>
    ''' Instance method of this class; the calls in GET_LISTOF_COLUMNS and GET_LISTOF_POLYBEAMS go
    ''' to sInfo_FrameBase's own method of the same name.
    ''' </summary>
    Public Sub SetValues_FromTeklaBeam(teklaBeam As Beam)
        Dim _byBeam = teklaBeam.Profile.ProfileString
        ' The pattern matches runs of digits, so the string splits into its non-digit pieces. For
        ' example, "HEA300" gives "HEA" and "".
        Dim words() As String = Regex.Split(_byBeam, "[^\D+]+")
        For Each word As String In words
            Console.WriteLine(word)
        Next
    End Sub
    ''' <summary>
    ''' Each beam gets a fresh sInfo_FrameBase that fills itself from the beam.
    ''' </summary>
    Public Shared Function GET_LISTOF_COLUMNS(column As List(Of Beam)) As List(Of sInfo_FrameBase)
        Dim _output As New List(Of sInfo_FrameBase)
        Dim elem As sInfo_FrameBase
        For Each _col As Beam In column
            elem = New sInfo_FrameBase
            elem.SetValues_FromTeklaBeam(_col)
            _output.Add(elem)
        Next
        Return _output
    End Function
#End Region
#Region "Converts_To_Teklas_For_Walls_from_HelixStep"
    Public Shared Function GET_LISTOF_HELIX_STEP(column As List(Of Beam)) As List(Of sInfo_AreaWalls)
        Dim _output As New List(Of sInfo_AreaWalls)
        Dim element As sInfo_AreaWalls
        Dim h_tw As sInfo_Profile
        For Each _col As Beam In column
            element = New sInfo_AreaWalls
            h_tw = New sInfo_Profile
            ' Height H and thickness Tw come from parsing the profile string.
            h_tw = element.translate_teklaProfile_toMilezaProfile(_col.Profile.ProfileString, 0.5)
            element.Wall_H = h_tw.H
            element.Wall_tw = h_tw.Tw
            ' The ToSinfoPoint helpers are called on the element's own points and their results
            ' are assigned back.
            element.P1 = element.P1.ToSinfoPoint(_col.StartPoint)
            element.P2 = element.P2.ToSinfoPoint(_col.EndPoint)
            ' P3 and P4 raise the end and start points by H along Z, so P1→P2→P3→P4 outlines a
            ' vertical rectangle above the beam line.
            element.P3 = element.P3.ToSinfoPoint_delta(_col.EndPoint, 0, 0, h_tw.H)
            element.P4 = element.P4.ToSinfoPoint_delta(_col.StartPoint, 0, 0, h_tw.H)
            _output.Add(element)
        Next
        Return _output
    End Function
    ''' <summary>
    ''' Reverses the wall conversion, building one PANEL-type Beam per record; the beams are only
    ''' constructed here and not inserted into a model.
    ''' </summary>
    Public Shared Function GET_LISTOF_WALLS_HELIX(listof_areasinfo As List(Of sInfo_AreaWalls)) As List(Of Beam)
        Dim _output As New List(Of Beam)
        Dim bem As Beam
        For Each element As sInfo_AreaWalls In listof_areasinfo
            bem = New Beam(Beam.BeamTypeEnum.PANEL)
            ' The name joins a fixed prefix, the label and the story with no separator.
            bem.Name = "ETABS-WALL:" + element.Label + element.Story
            ' The ETABS GUID is carried in the Finish field, so the panel can be matched back to
            ' its area object.
            bem.Finish = element.GUID
            ' MIDDLE depth centres the panel on its reference line.
            bem.Position.Depth = Position.DepthEnum.MIDDLE
            bem.StartPoint = element.StartPoint
            bem.EndPoint = element.EndPoint
            bem.Material = element.Material
            bem.Profile.ProfileString = element.ProfileStringHELIX_STEP
            bem.CastUnitType = element.CastUnitType
            _output.Add(bem)
        Next
        Return _output
    End Function
#End Region
    Public Shared Function GET_LISTOF_POLYBEAMS(polyBeam As PolyBeam) As List(Of sInfo_FrameBase)
        Dim _output As New List(Of sInfo_FrameBase)
        Dim subelem(-1) As Beam
        ' The helper splits the polybeam into straight Beam segments, replacing the empty initial
        ' array.
        subelem = TOOLS.cTool_TKV19.TEKLA_Transfor_PolyBeam_to_BeamsArray(polyBeam)
        ' Each segment becomes its own frame record, so one polybeam yields as many records as
        ' segments.
        For Each element As Beam In subelem
            Dim element_ As New sInfo_FrameBase
            element_.SetValues_FromTeklaBeam(element)
            _output.Add(element_)
        Next
        Return _output
    End Function
    ''' <summary>
    ''' Each contour plate becomes one floor record that fills itself from the slab.
    ''' </summary>
    Public Shared Function GET_LISTOF_FLOORS(floors As List(Of ContourPlate)) As List(Of sInfo_AreaFloor)
        Dim _output As New List(Of sInfo_AreaFloor)
        Dim element As sInfo_AreaFloor
        For Each _floor As ContourPlate In floors
            element = New sInfo_AreaFloor
            element.SetValues_FromTeklaSlab(_floor)
            _output.Add(element)
        Next
        Return _output
    End Function
End Class
End Namespace

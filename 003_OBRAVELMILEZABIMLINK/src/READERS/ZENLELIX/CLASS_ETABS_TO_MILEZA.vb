' Reads geometry and property data from an open ETABS v17 or SAP2000 v20 model through its COM API
' and copies it into the info structures the rest of the program uses. Every helper is Shared and
' keeps no state. Each one takes the model's cSapModel and passes fields of a new record ByRef to
' an API call, so the API fills that record directly, then returns the record or a list of
' records. Point helpers first ask a frame or area for its point names and then look up each
' point's global coordinates. Section and material helpers fill one record per property name or
' per material type, and one helper turns frame section dimensions into profile text.
Imports System.Linq
Imports OBRAVEL.MILEZA.BIMLINK.INFO
Imports OBRAVEL.MILEZA.BIMLINK.INFO_STRUCTURES
Imports OBRAVEL.MILEZA.BIMLINK.INTERFACE_MODEL
Imports ETABSv17
Imports SAP2000v20
Imports SAP2000v1
Imports System.Runtime.InteropServices
Imports System.Xml.Linq
Imports System.Windows.Forms

Namespace READERS.ZENLELIX

''' <summary>
''' Cannot be inherited and holds only Shared functions, so callers use it without creating an
''' instance. Overloads are chosen at compile time by whether an ETABSv17 or a SAP2000v20 cSapModel
''' is passed.
''' </summary>
Public NotInheritable Class CLASS_ETABS_TO_MILEZA
    'INFO POINTS
    Public Shared Function Get_Info_Points_FRAME(ByVal csimodel As ETABSv17.cSapModel, ByVal elementName As String) As List(Of sInfo_Point)
        Dim ret As Integer = -1
        Dim Point_I As String
        Dim Point_J As String
        Dim _list_points As String()
        Dim list_Points As New List(Of sInfo_Point)
        ' Both names are set to empty strings before the call, so they are not Nothing if the API
        ' leaves them untouched.
        Point_I = String.Empty
        Point_J = String.Empty
        ret = csimodel.FrameObj.GetPoints(elementName, Point_I, Point_J)
        Dim _info_Points As sInfo_Point
        _list_points = {Point_I, Point_J}
        For Each element In _list_points
            ' A new sInfo_Point is created for each name, so no entry keeps another point's
            ' values. Its X, Y and Z fields are passed by reference, so GetCoordCartesian writes
            ' the coordinates straight into it.
            _info_Points = New sInfo_Point
            _info_Points.name = element
            ret = csimodel.PointObj.GetCoordCartesian(_info_Points.name, _info_Points.X, _info_Points.Y, _info_Points.Z, "Global")
            list_Points.Add(_info_Points)
        Next
        Return list_Points
    End Function
    Public Shared Function Get_Info_Points_SHELL(ByVal csimodel As ETABSv17.cSapModel, ByVal elementName As String) As List(Of sInfo_Point)
        ' Unlike the frame reader, the number of points depends on the area. GetPoints fills
        ' numberPoints and the name array, and the list keeps the order the API returns them in.
        Dim ret As Integer = -1
        Dim numberPoints As Integer
        Dim _list_points As String()
        Dim list_Points As New List(Of sInfo_Point)
        numberPoints = -1
        ' If GetPoints does not replace this empty array, the loop runs zero times and an empty
        ' list is returned, instead of For Each failing on Nothing.
        _list_points = {}
        ret = csimodel.AreaObj.GetPoints(elementName, numberPoints, _list_points)
        Dim _info_Points As sInfo_Point
        For Each element In _list_points
            _info_Points = New sInfo_Point
            _info_Points.name = element
            ret = csimodel.PointObj.GetCoordCartesian(_info_Points.name, _info_Points.X, _info_Points.Y, _info_Points.Z, "Global")
            list_Points.Add(_info_Points)
        Next
        Return list_Points
    End Function
    Public Shared Function Get_Info_Points_SHELL(ByVal csimodel As SAP2000v20.cSapModel, ByVal elementName As String) As List(Of sInfo_Point)
        ' SAP2000 v20 counterpart of the ETABS area reader. It makes the same GetPoints call, then
        ' looks up coordinates per point, in the same order.
        Dim ret As Integer = -1
        Dim numberPoints As Integer
        Dim P1 As String
        Dim P2 As String
        Dim _list_points As String()
        Dim list_Points As New List(Of sInfo_Point)
        P1 = String.Empty
        P2 = String.Empty
        numberPoints = -1
        _list_points = {}
        ret = csimodel.AreaObj.GetPoints(elementName, numberPoints, _list_points)
        Dim _info_Points As sInfo_Point
        For Each element In _list_points
            _info_Points = New sInfo_Point
            _info_Points.name = element
            ret = csimodel.PointObj.GetCoordCartesian(_info_Points.name, _info_Points.X, _info_Points.Y, _info_Points.Z, "Global")
            list_Points.Add(_info_Points)
        Next
        Return list_Points
    End Function
    'INFO POINTS:
    Public Shared Function Get_Info_Points_POINTS(ByVal csimodel As ETABSv17.cSapModel, ByVal pointname As String()) As List(Of sInfo_Point)
        ' Looks up each name in input order. A repeated name gives a repeated entry, and an empty
        ' array gives an empty list.
        Dim ret As Integer = -1
        Dim list_Points As New List(Of sInfo_Point)
        Dim _info_Points As sInfo_Point
        For Each element In pointname
            _info_Points = New sInfo_Point
            _info_Points.name = element
            ret = csimodel.PointObj.GetCoordCartesian(_info_Points.name, _info_Points.X, _info_Points.Y, _info_Points.Z, "Global")
            list_Points.Add(_info_Points)
        Next
        Return list_Points
    End Function
    'Info_Section : 
    Public Shared Function Get_Info_Section_Wall(ByVal csimodel As ETABSv17.cSapModel,
                                           ByVal i_name As String) As sInfo_AreaSection
        '---------------------------------------------------------------------------------

        Dim _info As sInfo_AreaSection = New sInfo_AreaSection
        ' GetWall writes the wall property, shell type, material, thickness, colour, notes and
        ' GUID for i_name directly into the record.
        Dim ret As Integer = -1
        _info.name = i_name
        ret = csimodel.PropArea.GetWall(_info.name, _info.wallprop, _info.eshelltype, _info.matprop, _info.thickness, _info.color, _info.Notes, _info.GUID)
        Return _info
    End Function
    Public Shared Function Get_Info_Section_Wall(ByVal csimodel As ETABSv17.cSapModel,
                                           ByVal i_name As String()) As List(Of sInfo_AreaSection)
        '---------------------------------------------------------------------------------

        Dim infolist As New List(Of sInfo_AreaSection)
        ' Builds one record per name, in input order. Count is the LINQ count of the array, so an
        ' empty array makes the upper bound -1 and an empty list is returned.
        Dim ret As Integer = -1
        For i As Integer = 0 To i_name.Count - 1
            Dim _info As New sInfo_AreaSection()
            _info.name = i_name(i)
            ret = csimodel.PropArea.GetWall(_info.name, _info.wallprop, _info.eshelltype, _info.matprop, _info.thickness, _info.color, _info.Notes, _info.GUID)
            infolist.Add(_info)
        Next
        Return infolist
    End Function
    Public Shared Function Get_Info_Section_Slab(ByVal csimodel As ETABSv17.cSapModel,
                                           ByVal i_name As String) As sInfo_AreaSection
        '---------------------------------------------------------------------------------

        Dim _info As sInfo_AreaSection = New sInfo_AreaSection
        ' Works like the wall reader but calls GetSlab, which fills slabtype in place of wallprop.
        Dim ret As Integer = -1
        _info.name = i_name
        ret = csimodel.PropArea.GetSlab(_info.name, _info.slabtype, _info.eshelltype, _info.matprop, _info.thickness, _info.color, _info.Notes, _info.GUID)
        Return _info
    End Function
    Public Shared Function Get_Info_Section_Slab(ByVal csimodel As ETABSv17.cSapModel,
                                          ByVal i_name As String()) As List(Of sInfo_AreaSection)
        '---------------------------------------------------------------------------------

        Dim infolist As New List(Of sInfo_AreaSection)
        Dim ret As Integer = -1
        ' Mirrors the wall list loop: one GetSlab call and one record per name, in input order.
        For i As Integer = 0 To i_name.Count - 1
            Dim _info As New sInfo_AreaSection()
            _info.name = i_name(i)
            ret = csimodel.PropArea.GetSlab(_info.name, _info.slabtype, _info.eshelltype, _info.matprop, _info.thickness, _info.color, _info.Notes, _info.GUID)
            infolist.Add(_info)
        Next
        Return infolist
    End Function
    Public Shared Function Get_Info_Section_Slab_Ribbed(ByVal csimodel As ETABSv17.cSapModel,
                                           ByVal i_name As String) As sInfo_Slab_Ribbed
        '---------------------------------------------------------------------------------

        Dim _info As New sInfo_Slab_Ribbed
        ' Fills overall depth, slab thickness, top and bottom stem widths, rib spacing and the
        ' direction the ribs run parallel to.
        Dim ret As Integer = -1
        _info.Name = i_name
        ret = csimodel.PropArea.GetSlabRibbed(_info.Name,
                                               _info.OverallDepth,
                                               _info.SlabThickness,
                                               _info.StemWidthTop,
                                               _info.StemWidthBot,
                                               _info.RibSpacing,
                                               _info.RibsParallelTo)
        Return _info
    End Function
    Public Shared Function Get_Info_Section_Slab_Waffle(ByVal csimodel As ETABSv17.cSapModel,
                                           ByVal i_name As String) As sInfo_Slab_Waffle
        '---------------------------------------------------------------------------------

        Dim _info As New sInfo_Slab_Waffle
        ' Waffle slabs have ribs in two directions, so two spacings are read in place of one
        ' spacing and a parallel direction.
        Dim ret As Integer = -1
        _info.Name = i_name
        ret = csimodel.PropArea.GetSlabWaffle(_info.Name,
                                               _info.OverallDepth,
                                               _info.SlabThickness,
                                               _info.StemWidthTop,
                                               _info.StemWidthBot,
                                               _info.RibSpacingDir1,
                                               _info.RibSpacingDir2)
        Return _info
    End Function
    Public Shared Function Get_Info_Section_Wall(ByVal csimodel As SAP2000v20.cSapModel,
                                           ByVal i_name As String) As sInfo_AreaSection
        '---------------------------------------------------------------------------------

        Dim _info As sInfo_AreaSection = New sInfo_AreaSection
        ' For SAP2000 the wall is read with GetShell, which fills shell type, material, material
        ' angle, thickness, bending, colour, notes and GUID.
        Dim ret As Integer = -1
        _info.name = i_name
        ret = csimodel.PropArea.GetShell(_info.name, _info.shelltype, _info.matprop, _info.matAng, _info.thickness, _info.bending, _info.color, _info.Notes, _info.GUID)
        Return _info
    End Function

    Public Shared Function Get_Info_Section_Slab(ByVal csimodel As SAP2000v20.cSapModel,
                                           ByVal i_name As String) As sInfo_AreaSection
        '---------------------------------------------------------------------------------

        Dim _info As sInfo_AreaSection = New sInfo_AreaSection
        ' Makes the same GetShell call as the SAP2000 wall overload, so both return the same
        ' record for the same name.
        Dim ret As Integer = -1
        _info.name = i_name
        ret = csimodel.PropArea.GetShell(_info.name, _info.shelltype, _info.matprop, _info.matAng, _info.thickness, _info.bending, _info.color, _info.Notes, _info.GUID)
        Return _info
    End Function
    'READER MATERIALS (CONCR,STEEL,REBAR)

    Public Shared Function Get_ProfileString_ETABS(ByVal info As sInfo_Section_Frame, ByVal teklaProfile As String) As String

        ' Multiplies every dimension by 10 before formatting. For example, a Rectangular section
        ' with T3 = 30 and T2 = 20 gives "300*200", and a Circle with T3 = 50 gives "D500".
        ' String.Format uses the current culture, so a non-whole product such as 12.5 prints with
        ' that culture's decimal separator. Any type not listed below returns the empty string.
        Dim profilo As String = String.Empty
        Dim ret As Integer = -1
        Dim profiles As New List(Of String)
        Dim trimming As StringTrimming = 0
        Select Case info.EFramePropType
            Case ETABSv17.eFramePropType.Circle
                profilo = String.Format("D{0}", info.T3 * 10)
            Case ETABSv17.eFramePropType.Rectangular
                profilo = String.Format("{0}*{1}", info.T3 * 10, info.T2 * 10)
            Case ETABSv17.eFramePropType.Angle
                profilo = String.Format("L{0}*{1}*{2}", info.T3 * 10, info.T2 * 10, info.TF * 10)
            Case ETABSv17.eFramePropType.Pipe
                profilo = String.Format("CHS{0}*{1}", info.T3 * 10, info.TW * 10)
            Case ETABSv17.eFramePropType.Box
                profilo = String.Format("P{0}*{1}*{2}", info.T3 * 10, info.T2 * 10, info.TF * 10)
            Case ETABSv17.eFramePropType.I
                ' An exact Double equality between top and bottom flange thickness selects the WI
                ' form. For example, T3 = 40, TW = 1, TF = TfB = 1.5 and T2 = 20 give
                ' "WI400-10-15*200". Unequal flanges select B_WLD_H, which also carries the bottom
                ' width T2B and TfB.
                If info.TF = info.TfB Then
                    profilo = String.Format("WI{0}-{1}-{2}*{3}", info.T3 * 10, info.TW * 10, info.TF * 10, info.T2 * 10)
                Else
                    profilo = String.Format("B_WLD_H{0}*{1}*{2}*{3}*{4}*{5}", info.T3 * 10, info.T2 * 10, info.T2B * 10, info.TW * 10, info.TF * 10, info.TfB * 10)
                End If
            Case ETABSv17.eFramePropType.Channel
                profilo = String.Format("U{0}*{1}*{2}", info.T3 * 10, info.T2 * 10, info.TW * 10)
            Case ETABSv17.eFramePropType.SD
                ' SD sections always get the fixed text "100*100", whatever their dimensions.
                profilo = String.Format("{0}*{1}", 100, 100)
        End Select

        Return profilo
    End Function
    Public Shared Function Get_Info_Materials_Concr(ByVal csimodel As ETABSv17.cSapModel) As sDB_Materials
        Dim _info As New sDB_Materials
        Dim ret As Integer = -1
        ' Any exception is passed on to the caller, so an unfilled name list is never returned
        ' as if it were valid.
        Try
            ' Filtering by eMatType.Concrete makes the API fill numberofnames and elementsname
            ' with concrete material names only.
            ret = csimodel.PropMaterial.GetNameList(_info.numberofnames, _info.elementsname, ETABSv17.eMatType.Concrete)

        Catch EX As Exception
            Throw
        End Try
        Return _info
    End Function
    Public Shared Function Get_Info_Materials_Steel(ByVal csimodel As ETABSv17.cSapModel) As sDB_Materials
        Dim _info As New sDB_Materials
        Dim ret As Integer = -1
        ' Any exception is passed on to the caller.
        Try
            ' The Steel filter means only steel material names come back.
            ret = csimodel.PropMaterial.GetNameList(_info.numberofnames, _info.elementsname, ETABSv17.eMatType.Steel)

        Catch EX As Exception
            Throw
        End Try
        Return _info
    End Function
    Public Shared Function Get_Info_Materials_Rebar(ByVal csimodel As ETABSv17.cSapModel) As sDB_Materials
        Dim _info As New sDB_Materials
        Dim ret As Integer = -1
        ' Any exception is passed on to the caller.
        Try
            ' The Rebar filter means only rebar material names come back.
            ret = csimodel.PropMaterial.GetNameList(_info.numberofnames, _info.elementsname, ETABSv17.eMatType.Rebar)
        Catch EX As Exception
            Throw
        End Try
        Return _info
    End Function
End Class
''' <summary>
''' Second set of material readers, with the same three type filters. Each returns the count and
''' names the API reports for one material type.
''' </summary>
Public NotInheritable Class cETABSV17_TO_MILEZA_MATERIALS
    ''' <summary>
    ''' Same call as CLASS_ETABS_TO_MILEZA.Get_Info_Materials_Concr, so a change to one filter
    ''' belongs in both.
    ''' </summary>
    Public Shared Function GET_LISTOF_MATERIALS_CONCR(ByVal csimodel As ETABSv17.cSapModel) As sDB_Materials
        Dim _Materials_Concr As New sDB_Materials
        Dim ret As Integer = -1
        Try
            ' numberofnames and elementsname are passed by reference, so the API fills the
            ' returned record in place.
            ret = csimodel.PropMaterial.GetNameList(_Materials_Concr.numberofnames, _Materials_Concr.elementsname, ETABSv17.eMatType.Concrete)

        Catch EX As Exception
            Throw
        End Try
        Return _Materials_Concr
    End Function
    ''' <summary>
    ''' Same call as Get_Info_Materials_Steel, and exceptions are passed on the same way.
    ''' </summary>
    Public Shared Function GET_LISTOF_MATERIALS_STEEL(ByVal csimodel As ETABSv17.cSapModel) As sDB_Materials
        Dim _Materials_Steel As New sDB_Materials
        Dim ret As Integer = -1
        Try
            ret = csimodel.PropMaterial.GetNameList(_Materials_Steel.numberofnames, _Materials_Steel.elementsname, ETABSv17.eMatType.Steel)

        Catch EX As Exception
            Throw
        End Try
        Return _Materials_Steel
    End Function
    ''' <summary>
    ''' Same call as Get_Info_Materials_Rebar, and exceptions are passed on the same way.
    ''' </summary>
    Public Shared Function GET_LISTOF_MATERIALS_REBAR(ByVal csimodel As ETABSv17.cSapModel) As sDB_Materials
        Dim _Materials_Rebar As New sDB_Materials
        Dim ret As Integer = -1
        Try
            ret = csimodel.PropMaterial.GetNameList(_Materials_Rebar.numberofnames, _Materials_Rebar.elementsname, ETABSv17.eMatType.Rebar)
        Catch EX As Exception
            Throw
        End Try
        Return _Materials_Rebar
    End Function
End Class
End Namespace

' Conversion helpers for moving structural data between formats. cTool_BIMLINKV21 turns a
' column-style point store (parallel X, Y, Z and name arrays plus a count) into a list of point
' records and back. cTools_ETABSV17 builds Tekla profile strings from ETABS section dimensions.
' cTool_TKV19 splits a Tekla PolyBeam into one straight Beam per segment without inserting the
' beams.
Imports OBRAVEL.MILEZA.BIMLINK.INFO
Imports OBRAVEL.MILEZA.BIMLINK.INFO_STRUCTURES



Namespace TOOLS
    Public Class cTool_BIMLINKV21

        ''' <summary>
        ''' Reads the first numberofnames entries of each parallel array in order; a count of 0
        ''' gives an empty list, and any array shorter than the count throws
        ''' IndexOutOfRangeException.
        ''' </summary>
        Public Shared Function cType_sDB_Point_to_ListOfPoints(sdb As sDB_Points) As List(Of sInfo_Point)
            Dim list_points As New List(Of sInfo_Point)
            For k As Int32 = 0 To sdb.numberofnames - 1
                Dim P As New sInfo_Point
                P.X = sdb.X(k)
                P.Y = sdb.Y(k)
                P.Z = sdb.Z(k)
                P.name = sdb.P_names(k)
                list_points.Add(P)
            Next
            Return list_points
        End Function

        Public Shared Function cType_LisOfPoint_to_sDB_Point(sdb As List(Of sInfo_Point)) As sDB_Points
            Dim sDB_Out As New sDB_Points
            Dim X As New List(Of Double)
            Dim Y As New List(Of Double)
            Dim Z As New List(Of Double)
            Dim P_names As New List(Of String)
            ' The count is taken from the list, so it always matches the length of the four arrays
            ' built below; an empty list gives count 0 and zero-length arrays, and list order is
            ' kept.
            sDB_Out.numberofnames = sdb.Count
            For Each Pto As sInfo_Point In sdb
                P_names.Add(Pto.name)
                X.Add(Pto.X)
                Y.Add(Pto.Y)
                Z.Add(Pto.Z)
            Next
            sDB_Out.X = X.ToArray
            sDB_Out.Y = Y.ToArray
            sDB_Out.Z = Z.ToArray
            sDB_Out.P_names = P_names.ToArray
            Return sDB_Out
        End Function

    End Class
    Public NotInheritable Class cTools_ETABSV17


        ''' <summary>
        ''' Every dimension is multiplied by 10 and written into a Tekla profile string chosen by
        ''' section shape; a Rectangular section with T3 = 50 and T2 = 30 becomes "500*300", depth
        ''' first. A section type with no Case below returns String.Empty, and SD sections always
        ''' get the fixed "100*100".
        ''' </summary>
        Public Shared Function Get_ProfileString_tekla(info As sInfo_Section_Frame) As String
            Dim ProfileString As String = String.Empty
            Dim result As Integer = -1
            Select Case info.EFramePropType
                Case ETABSv17.eFramePropType.Circle
                    ProfileString = String.Format("D{0}", info.T3 * 10)
                Case ETABSv17.eFramePropType.Rectangular
                    ProfileString = String.Format("{0}*{1}", info.T3 * 10, info.T2 * 10)
                Case ETABSv17.eFramePropType.Angle
                    ProfileString = String.Format("L{0}*{1}*{2}", info.T3 * 10, info.T2 * 10, info.TF * 10)
                Case ETABSv17.eFramePropType.Pipe
                    ProfileString = String.Format("CHS{0}*{1}", info.T3 * 10, info.TW * 10)
                Case ETABSv17.eFramePropType.Box
                    ProfileString = String.Format("P{0}*{1}*{2}", info.T3 * 10, info.T2 * 10, info.TF * 10)
                Case ETABSv17.eFramePropType.I
                    ' Equal top and bottom flange thickness gives the symmetric WI form, so T3 =
                    ' 40, TW = 1, TF = 2 and T2 = 20 give "WI400-10-20*200". Otherwise the welded
                    ' form carries the bottom flange width and thickness separately. The test is
                    ' an exact Double comparison.
                    If (info.TF = info.TfB) Then
                        ProfileString = String.Format("WI{0}-{1}-{2}*{3}", info.T3 * 10, info.TW * 10, info.TF * 10, info.T2 * 10)
                    Else
                        ProfileString = String.Format("B_WLD_H{0}*{1}*{2}*{3}*{4}*{5}", info.T3 * 10, info.T2 * 10, info.T2B * 10 _
                                                                                    , info.TW * 10, info.TF * 10, info.TfB * 10)
                    End If
                Case ETABSv17.eFramePropType.Channel
                    ProfileString = String.Format("U{0}*{1}*{2}", info.T3 * 10, info.T2 * 10, info.TW * 10)
                Case ETABSv17.eFramePropType.SD
                    ProfileString = String.Format("{0}*{1}", 100, 100)
            End Select
            Return ProfileString
        End Function

    End Class
    Public NotInheritable Class cTool_TKV19


        ''' <summary>
        ''' A contour of n points yields n - 1 beams, beam k running from point k to point k + 1 and
        ''' named after the PolyBeam with a 1-based suffix; four points on "PB" give "PB-1", "PB-2"
        ''' and "PB-3". With fewer than two points the loop body never runs and an empty array is
        ''' returned. The beams come back unsaved, so the caller must Insert them.
        ''' </summary>
        Public Shared Function TEKLA_Transfor_PolyBeam_to_BeamsArray(i_pbeam As Tekla.Structures.Model.PolyBeam) As Tekla.Structures.Model.Beam()
            Dim list_beams As New List(Of Tekla.Structures.Model.Beam)
            Dim i As Tekla.Structures.Model.Beam
            Dim n As Int32 = i_pbeam.Contour.ContourPoints.Count
            Dim list_points As New List(Of Tekla.Structures.Geometry3d.Point)
            For Each p As Object In i_pbeam.Contour.ContourPoints
                list_points.Add(p)
            Next
            For k As Int32 = 0 To (n - 2)
                i = New Tekla.Structures.Model.Beam()
                i.Profile.ProfileString = i_pbeam.Profile.ProfileString
                Dim pa As Tekla.Structures.Geometry3d.Point = list_points(k)
                Dim pb As Tekla.Structures.Geometry3d.Point = list_points(k + 1)
                i.StartPoint = pa
                i.EndPoint = pb
                i.Position = i_pbeam.Position
                i.Name = String.Format("{0}-{1}", i_pbeam.Name, k + 1)
                i.Material = i_pbeam.Material
                i.CastUnitType = i_pbeam.CastUnitType
                i.PartNumber = i_pbeam.PartNumber
                list_beams.Add(i)
            Next
            Return list_beams.ToArray
        End Function


        ''' <summary>
        ''' Despite its name, this builds the same per-segment Beam array from a PolyBeam as the
        ''' method above, with the same naming and copied properties.
        ''' </summary>
        Public Shared Function TEKLA_Transfor_nBEAMS_TO_PolyBeam(i_pbeam As Tekla.Structures.Model.PolyBeam) As Tekla.Structures.Model.Beam()
            Dim list_beams As New List(Of Tekla.Structures.Model.Beam)
            Dim i As Tekla.Structures.Model.Beam
            Dim n As Int32 = i_pbeam.Contour.ContourPoints.Count
            Dim list_points As New List(Of Tekla.Structures.Geometry3d.Point)
            For Each p As Object In i_pbeam.Contour.ContourPoints
                list_points.Add(p)
            Next
            For k As Int32 = 0 To (n - 2)
                i = New Tekla.Structures.Model.Beam()
                i.Profile.ProfileString = i_pbeam.Profile.ProfileString
                Dim pa As Tekla.Structures.Geometry3d.Point = list_points(k)
                Dim pb As Tekla.Structures.Geometry3d.Point = list_points(k + 1)
                i.StartPoint = pa
                i.EndPoint = pb
                i.Position = i_pbeam.Position
                i.Name = String.Format("{0}-{1}", i_pbeam.Name, k + 1)
                i.Material = i_pbeam.Material
                i.CastUnitType = i_pbeam.CastUnitType
                i.PartNumber = i_pbeam.PartNumber
                i.StartPoint = pa
                i.EndPoint = pb
                list_beams.Add(i)
            Next
            Return list_beams.ToArray
        End Function
    End Class
End Namespace

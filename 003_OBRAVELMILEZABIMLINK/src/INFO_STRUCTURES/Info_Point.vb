' Holds point and grid data read from an ETABS model and converts it for Tekla. sInfo_Point reads
' global Cartesian coordinates for a list of point names. ToArray scales coordinates by 10, and
' ToSinfoPoint scales Tekla points back by 0.1. sInfo_GridBase keeps a grid system's line labels
' and ordinates and turns them into space-separated label and spacing strings. Each method works
' only on its arguments or on its instance's properties, so no call order is needed.
Imports System.Collections.Generic

Namespace INFO_STRUCTURES
    Public Structure sInfo_Point
        Public Property name As String
        Public Property X As Double
        Public Property Y As Double
        Public Property Z As Double
        Public Property Label As String
        Public Property Story As String
        Public Property GUID As String

        ''' <summary>
        ''' Does not read Me, so any instance can call it. The list has one entry per name in input
        ''' order, with duplicates kept, and an empty array gives an empty list. Only name and X, Y,
        ''' Z are filled, while Label, Story and GUID stay Nothing.
        ''' </summary>
        Public Function Get_infoPoints(csimodel As ETABSv17.cSapModel, pointname() As String) As List(Of INFO_STRUCTURES.sInfo_Point)
            Dim iret As Integer = -1

            Dim List_zenlelix_points As New List(Of INFO_STRUCTURES.sInfo_Point)
            Dim zenlelix_point As INFO_STRUCTURES.sInfo_Point

            For Each point As String In pointname
                zenlelix_point = New sInfo_Point()
                zenlelix_point.name = point
                ' VB copies properties passed ByRef back after the call, so the coordinates land
                ' in zenlelix_point.
                iret = csimodel.PointObj.GetCoordCartesian(zenlelix_point.name, zenlelix_point.X, zenlelix_point.Y, zenlelix_point.Z, "Global")
                List_zenlelix_points.Add(zenlelix_point)
            Next
            Return List_zenlelix_points
        End Function
        ''' <summary>
        ''' Returns [X, Y, Z], each times 10, so X = 2.5 gives 25. ToSinfoPoint multiplies by 0.1
        ''' and so undoes this scale.
        ''' </summary>
        Public Function ToArray() As Double()
            Dim arr(2) As Double
            arr(0) = Me.X * 10
            arr(1) = Me.Y * 10
            arr(2) = Me.Z * 10
            Return arr
        End Function
        ''' <summary>
        ''' Unlike ToArray, this passes X, Y and Z through unscaled.
        ''' </summary>
        Public Function ToTeklaPoint() As Tekla.Structures.Geometry3d.Point
            Return New Tekla.Structures.Geometry3d.Point(Me.X, Me.Y, Me.Z)
        End Function
        ''' <summary>
        ''' Builds a new point from point3d alone and does not read the instance. The name, Label,
        ''' Story and GUID properties stay Nothing. A Tekla X of 25 becomes 2.5.
        ''' </summary>
        Public Function ToSinfoPoint(point3d As Tekla.Structures.Geometry3d.Point) As INFO_STRUCTURES.sInfo_Point
            Dim nsinfopoint As New sInfo_Point With {
                .X = point3d.X * 0.1,
                .Y = point3d.Y * 0.1,
                .Z = point3d.Z * 0.1
            }
            Return nsinfopoint
        End Function
        ''' <summary>
        ''' The offsets are added after the 0.1 scale, so they are in the scaled units: X 25 with dx
        ''' 1 gives 3.5.
        ''' </summary>
        Public Function ToSinfoPoint_delta(point3d As Tekla.Structures.Geometry3d.Point, dx As Double, dy As Double, dz As Double) As INFO_STRUCTURES.sInfo_Point
            Dim nsinfopoint As New sInfo_Point With {
                .X = point3d.X * 0.1 + dx,
                .Y = point3d.Y * 0.1 + dy,
                .Z = point3d.Z * 0.1 + dz
            }
            Return nsinfopoint
        End Function
    End Structure

    Public Structure sInfo_GridBase

        Public Property Name As String
        Public Property Xo As Double

        Public Property Yo As Double
        Public Property RZ As Double

        Public Property NumXLines As Integer
        Public Property NumYLines As Integer

        Public Property GridSysType As String

        Public Property GridLineIDX As String()

        Public Property GridLineIDY As String()

        Public Property OrdinateX As Double()

        Public Property OrdinateY As Double()

        Public Property VisibleX As Boolean()

        Public Property BubbleLocX As String()

        Public Property VisibleY As Boolean()

        Public Property BubbleLocY As String()

        ''' <summary>
        ''' Each label is prefixed by a space, so the result starts with one: {A, B} gives " A B".
        ''' The loop throws if GridLineIDX is Nothing.
        ''' </summary>
        Public Function ToTekla_X_Labels() As String
            Dim labelline = String.Empty
            For Each grodx As String In Me.GridLineIDX
                labelline = $"{labelline} {grodx}"
            Next

            Return labelline
        End Function

        ''' <summary>
        ''' Writes the first ordinate as an absolute value and then each gap to the next ordinate,
        ''' all times 10. OrdinateX {0, 6, 13.5} with NumXLines 3 gives "0 60 75". OrdinateX needs
        ''' at least max(NumXLines, 1) entries, and with NumXLines below 2 only the first value is
        ''' written.
        ''' </summary>
        Public Function ToTekla_X_coord() As String
            Dim cords = String.Empty
            cords = (Me.OrdinateX(0) * 10).ToString()
            For index = 0 To Me.NumXLines - 2
                cords = $"{cords} {Me.OrdinateX(index + 1) * 10 - Me.OrdinateX(index) * 10}"
            Next
            Return cords
        End Function

        ''' <summary>
        ''' Same format as ToTekla_X_Labels, built from GridLineIDY.
        ''' </summary>
        Public Function ToTekla_Y_Labels() As String
            Dim labelline = String.Empty
            For Each grod As String In Me.GridLineIDY
                labelline = $"{labelline} {grod}"
            Next

            Return labelline
        End Function
        ''' <summary>
        ''' Same as ToTekla_X_coord for the Y lines, with the count taken from NumYLines and not
        ''' from the length of OrdinateY.
        ''' </summary>
        Public Function ToTekla_Y_coord() As String
            Dim cords = String.Empty
            cords = (Me.OrdinateY(0) * 10).ToString()
            For index = 0 To Me.NumYLines - 2
                cords = $"{cords} {Me.OrdinateY(index + 1) * 10 - Me.OrdinateY(index) * 10}"
            Next
            Return cords
        End Function

    End Structure
End Namespace

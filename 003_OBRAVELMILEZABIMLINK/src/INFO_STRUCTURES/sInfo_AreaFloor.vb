' Holds a floor slab's outline and section and converts them between two length scales, the model
' scale of Tekla Structures and one tenth of it stored here. SetValues_FromTeklaSlab reads a
' ContourPlate, scales each contour coordinate by 0.1 into X, Y and Z, and builds the section
' record with name, material and a thickness of the profile string times 0.1. The reverse path
' starts from listPoints: Points copies it, getContourPoints scales each point by 10 and Contour
' wraps the result, while ProfileString and Material rebuild thickness and material from
' SectionProperty. SetValues_FromTeklaSlab does not fill listPoints, so it must be assigned before
' Contour, Points or numberofpoints are read.
Imports OBRAVEL.MILEZA.BIMLINK.INFO_STRUCTURES
Imports Tekla.Structures.Model
Namespace INFO_STRUCTURES
    Public Structure sInfo_AreaFloor

        Public Property Name As String

        Public ReadOnly Property numberofpoints As Integer
            Get
                ' A default structure leaves listPoints as Nothing, so reading this before
                ' assigning it throws a NullReferenceException.
                Return Me.listPoints.Count
            End Get
        End Property

        Public Property listPoints As List(Of sInfo_Point)

        Public Property SectionProperty As sInfo_AreaSection

        Public Property Section As String

        Public ReadOnly Property Points As sInfo_Point()
            Get
                ' ToArray gives a new array on each call, so changes to it do not reach
                ' listPoints.
                Return Me.listPoints.ToArray()
            End Get
        End Property


        Public Property Story As String

        Public Property Label As String

        Public Property GUID As String

        Public ReadOnly Property CastUnitType As Tekla.Structures.Model.Part.CastUnitTypeEnum
            Get
                ' Every floor reports cast in place, whatever slab it was read from.
                Return Tekla.Structures.Model.Part.CastUnitTypeEnum.CAST_IN_PLACE
            End Get
        End Property

        Public ReadOnly Property Material As Tekla.Structures.Model.Material
            Get
                Dim sendMaterial As New Tekla.Structures.Model.Material
                sendMaterial.MaterialString = Me.SectionProperty.matprop
                Return sendMaterial
            End Get
        End Property
        Public ReadOnly Property ProfileString As String
            Get
                ' Undoes the 0.1 factor used when reading: a thickness of 20 gives "200".
                Return String.Format("{0}",
                                                       Me.SectionProperty.thickness * 10)
            End Get

        End Property

        Public ReadOnly Property Contour As Tekla.Structures.Model.Contour
            Get
                Return Me.GetContour
            End Get
        End Property
        ''' <summary>
        ''' Points go into the contour in list order, so the order of listPoints sets the outline
        ''' order.
        ''' </summary>
        Private Function GetContour() As Tekla.Structures.Model.Contour
            Dim contour_class As New Tekla.Structures.Model.Contour
            Dim contourpoint As Tekla.Structures.Model.ContourPoint()

            contourpoint = Me.getContourPoints(Me.Points)

            Dim cp As Tekla.Structures.Model.ContourPoint
            For Each cp In contourpoint
                contour_class.AddContourPoint(cp)
            Next

            Return contour_class
        End Function
        ''' <summary>
        ''' With the default factor of 10, a point (1.5, 2, 0) becomes (15, 20, 0), and each point
        ''' gets its own default Chamfer.
        ''' </summary>
        Private Function getContourPoints(ByVal i_points As sInfo_Point(), Optional ByVal factor As Double = 10) As Tekla.Structures.Model.ContourPoint()
            Dim list_countourPoint As New List(Of Tekla.Structures.Model.ContourPoint)

            Dim i_point As sInfo_Point
            For Each i_point In i_points
                list_countourPoint.Add(New Tekla.Structures.Model.ContourPoint(New Tekla.Structures.Geometry3d.Point(i_point.X * factor, i_point.Y * factor, i_point.Z * factor), New Tekla.Structures.Model.Chamfer))
            Next
            Return list_countourPoint.ToArray
        End Function


        ''' <summary>
        ''' These coordinate arrays are filled only by SetValues_FromTeklaSlab and are not read when
        ''' building Contour.
        ''' </summary>
        Public Property P_i As String()
        Public Property X As Double()
        Public Property Y() As Double()
        Public Property Z() As Double()

        Public Property AreaDesignOrientation As ETABSv17.eAreaDesignOrientation

        Public Sub SetValues_FromTeklaSlab(ByVal teklaSlab As ContourPlate)
            Dim list_Points As New List(Of Tekla.Structures.Geometry3d.Point)
            Dim list_x As New List(Of Double)
            Dim list_y As New List(Of Double)
            Dim list_z As New List(Of Double)

            ' Each coordinate is scaled down by 10, so a corner at X = 3000 is stored as 300.
            For Each Point As Tekla.Structures.Geometry3d.Point In teklaSlab.Contour.ContourPoints
                list_Points.Add(Point)
                list_x.Add(Point.X * 0.1)
                list_y.Add(Point.Y * 0.1)
                list_z.Add(Point.Z * 0.1)
            Next
            Me.X = list_x.ToArray()
            Me.Y = list_y.ToArray()
            Me.Z = list_z.ToArray()


            Dim section_property As New sInfo_AreaSection
            ' A profile string of "200" yields the section name "ts_200_mm".
            Me.Section = "ts_" + teklaSlab.Profile.ProfileString + "_mm"
            section_property.name = Me.Section
            section_property.matprop = teklaSlab.Material.MaterialString


            ' The profile string is converted implicitly to a number, so "200" gives 20, and a
            ' non-numeric profile throws InvalidCastException.
            section_property.thickness = teklaSlab.Profile.ProfileString * 0.1
            Me.SectionProperty = section_property

        End Sub
    End Structure
End Namespace

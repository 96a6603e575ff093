' Describes a wall panel by four corners P1 to P4, a height Wall_H and a section record, and turns
' them into Tekla Structures input. StartPoint and EndPoint scale P1 and P2 by 10 to give the wall
' axis, while the two profile properties format height and thickness, also times 10, as "H*T".
' Points packs and unpacks the four corners. translate_teklaProfile_toMilezaProfile goes the other
' way, parsing a Tekla profile string and scaling it by 0.1.
Imports OBRAVEL.MILEZA.BIMLINK.INFO_STRUCTURES
Namespace INFO_STRUCTURES
    Public Structure sInfo_AreaWalls


        Public Property Name As String

        ''' <summary>
        ''' A stored value that is never derived from the corners, so it stays unchanged when Points
        ''' is set.
        ''' </summary>
        Public Property numberofpoints As Integer

        Public Property SectionProperty As sInfo_AreaSection

        Public Property section As String

        Public Property Points As sInfo_Point()

            Get
                ' Always returns exactly four points, in the order P1, P2, P3, P4.
                Dim list_points As New List(Of sInfo_Point)
                list_points.Add(Me.P1)
                list_points.Add(Me.P2)
                list_points.Add(Me.P3)
                list_points.Add(Me.P4)
                Return list_points.ToArray()
            End Get
            Set(value As sInfo_Point())
                ' The array must hold at least four points; a shorter one throws
                ' IndexOutOfRangeException, and elements past the fourth are ignored.
                Me.P1 = value(0)
                Me.P2 = value(1)
                Me.P3 = value(2)
                Me.P4 = value(3)
            End Set
        End Property

        Public Property Label As String

        Public Property Story As String

        Public Property GUID As String

        Public Property P1 As sInfo_Point
        Public Property P2 As sInfo_Point
        Public Property P3 As sInfo_Point
        Public Property P4 As sInfo_Point

        Public ReadOnly Property CastUnitType As Tekla.Structures.Model.Part.CastUnitTypeEnum
            Get
                Return Tekla.Structures.Model.Part.CastUnitTypeEnum.CAST_IN_PLACE
            End Get
        End Property

        Public ReadOnly Property StartPoint As Tekla.Structures.Geometry3d.Point
            Get
                ' Only P1 and P2 define the axis; P3 and P4 play no part in StartPoint or
                ' EndPoint.
                Return New Tekla.Structures.Geometry3d.Point(Me.P1.X * 10, Me.P1.Y * 10, Me.P1.Z * 10)
            End Get
        End Property

        Public ReadOnly Property EndPoint As Tekla.Structures.Geometry3d.Point
            Get
                Return New Tekla.Structures.Geometry3d.Point(Me.P2.X * 10, Me.P2.Y * 10, Me.P2.Z * 10)
            End Get
        End Property


        Public Property Wall_H As Double

        Public Property Wall_tw As Double

        Public ReadOnly Property Material As Tekla.Structures.Model.Material
            Get
                Dim sendMaterial As New Tekla.Structures.Model.Material
                sendMaterial.MaterialString = Me.SectionProperty.matprop
                Return sendMaterial
            End Get
        End Property
        Public ReadOnly Property ProfileStringForTekla As String
            Get
                ' With Wall_H 300 and thickness 20 this gives "3000.00*200.00".
                Return String.Format("{0:0.00}" + "*" + "{1:0.00}", Me.Wall_H * 10,
                                                       Me.SectionProperty.thickness * 10)
            End Get

        End Property

        Public ReadOnly Property ProfileStringHELIX_STEP As String
            Get
                ' Height here is scaled by 20, so Wall_H 300 with thickness 20 gives
                ' "6000.00*200.00".
                Return String.Format("{0:0.00}" + "*" + "{1:0.00}", Me.Wall_H * 20,
                                                       Me.SectionProperty.thickness * 10)
            End Get

        End Property

        Public Property P_i As String()
        Public Property X As Double()
        Public Property Y() As Double()
        Public Property Z() As Double()

        Public Function translate_teklaProfile_toMilezaProfile(ByVal profile As String, Optional ByVal FACTOR As Double = 1) As sInfo_Profile
            Dim profileMileza As New sInfo_Profile
            profileMileza.profileFromTekla = profile
            Dim Profile_string As String
            Dim arrayProfile() As String

            Profile_string = profile
            ' Splits on every run of characters other than digits and dots, so "3000*200" gives
            ' "3000" and "200"; a profile that begins with letters gives an empty first element,
            ' which fails the numeric conversion.
            arrayProfile = System.Text.RegularExpressions.Regex.Split(Profile_string, "[^\d.]+")
            ' For "3000*200" this gives H 300 and Tw 20; FACTOR scales only H.
            profileMileza.H = arrayProfile(0) * 0.1 * FACTOR
            profileMileza.Tw = arrayProfile(1) * 0.1

            Return profileMileza

        End Function


    End Structure

End Namespace

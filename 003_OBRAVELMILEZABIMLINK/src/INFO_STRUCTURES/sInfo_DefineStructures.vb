' Value types that carry frame, material, section and insertion data between the ETABS and SAP2000
' APIs and a Tekla model. sInfo_FrameBase is the central record. Its get_ functions query an ETABS
' cSapModel by the frame's Name and return rigidity, insertion point and local axes. The caller
' stores those results back into the record. Its SetValues_ subs and StartPoint/EndPoint
' properties go the other way, copying a Tekla beam in and scaling coordinates by a factor of 10
' between the two point systems.
Imports ETABSv17
Imports SAP2000v1
Imports Tekla.Structures.Model

Namespace INFO_STRUCTURES

    Public Structure sInfo_Tekla_Position
        Public Property DEPTH As Tekla.Structures.Model.Position.DepthEnum
        Public Property PLANE As Tekla.Structures.Model.Position.PlaneEnum
        Public Property ROTATION As Tekla.Structures.Model.Position.RotationEnum
        Public Property RotationOffset As Double
        Public Property PlaneOffset As Double
        Public Property DepthOffset As Double
    End Structure

    Public Structure sInfo_FrameRigidity
        Public Property L1 As Double
        Public Property L2 As Double
        Public Property Rz As Double
        Public Property AutoOffset As Boolean

    End Structure

    Public Structure sInfo_FrameBase

        Public Property Name As String
        Public Property Section As String
        Public Property Points As sInfo_Point()
        Public Property i_SAuto As String
        Public Property Story As String
        Public Property Label As String
        Public Property GUID As String
        Public Property SectionProperty As sInfo_Section_Frame
        Public Property Rigidity As sInfo_FrameRigidity
        Public Property InsertionPoint As sInfo_FrameInsertionPoint

        ''' <summary>
        ''' Maps the first end of the frame onto Points(0). Reading it before Points has been
        ''' assigned throws, because the getter does not allocate.
        ''' </summary>
        Public Property P1_ As sInfo_Point
            Get
                Return Points(0)
            End Get
            Set(value As sInfo_Point)
                ' New sInfo_Point(1) {} has upper bound 1, so it holds exactly the two ends.
                ' Setting either end first allocates the array for both.
                If Points Is Nothing Then Points = New sInfo_Point(1) {}
                Points(0) = value
            End Set
        End Property

        Public Property P2_ As sInfo_Point
            Get
                Return Points(1)
            End Get
            Set(value As sInfo_Point)
                If Points Is Nothing Then Points = New sInfo_Point(1) {}
                Points(1) = value
            End Set
        End Property

        Public Property LocalAxes As sInfo_FrameLocalAxes

        ''' <summary>
        ''' Every frame reports a cast-in-place cast unit type, whatever its section or material.
        ''' </summary>
        ReadOnly Property CastUnitType As Tekla.Structures.Model.Part.CastUnitTypeEnum
            Get
                CastUnitType = Tekla.Structures.Model.Part.CastUnitTypeEnum.CAST_IN_PLACE
            End Get
        End Property


        ''' <summary>
        ''' Tekla coordinates are ten times the stored sInfo_Point values. For example, a stored X
        ''' of 25 is returned as 250, and the setter divides back by multiplying by 0.1.
        ''' </summary>
        Property StartPoint As Tekla.Structures.Geometry3d.Point
            Get
                Return New Tekla.Structures.Geometry3d.Point(P1_.X * 10, P1_.Y * 10, P1_.Z * 10)
            End Get
            Set(value As Tekla.Structures.Geometry3d.Point)

                P1_ = New sInfo_Point With {
                .X = value.X * 0.1,
                .Y = value.Y * 0.1,
                .Z = value.Z * 0.1}

            End Set
        End Property

        Public Property EndPoint As Tekla.Structures.Geometry3d.Point
            Get
                Return New Tekla.Structures.Geometry3d.Point(P2_.X * 10, P2_.Y * 10, P2_.Z * 10)
            End Get
            Set(value As Tekla.Structures.Geometry3d.Point)

                P2_ = New sInfo_Point With {
                .X = value.X * 0.1,
                .Y = value.Y * 0.1,
                .Z = value.Z * 0.1}

            End Set
        End Property


        ''' <summary>
        ''' A new Tekla Material is built on each read, and its MaterialString is taken from the
        ''' section's matprop.
        ''' </summary>
        ReadOnly Property Material As Tekla.Structures.Model.Material
            Get
                Dim misc As New Tekla.Structures.Model.Material
                Dim mat = Me.SectionProperty.matprop
                misc.MaterialString = mat
                Return misc
            End Get

        End Property

        ''' <summary>
        ''' The ETABS call receives the fields of a new sInfo_FrameRigidity ByRef. VB copies each
        ''' property into a temporary and writes it back after the call, so the returned value
        ''' carries the end offsets of the frame named Name. The integer status is kept in ret and
        ''' not checked.
        ''' </summary>
        Function get_Info_Rigidity(csimodel As ETABSv17.cSapModel) As sInfo_FrameRigidity

            Dim ret As Integer = -1
            Dim FrameName As String = Me.Name

            Dim infoRigidity As New sInfo_FrameRigidity

            ret = csimodel.FrameObj.GetEndLengthOffset(Name:=FrameName,
                                               AutoOffset:=infoRigidity.AutoOffset,
                                               Length1:=infoRigidity.L1,
                                               Length2:=infoRigidity.L2,
                                               rz:=infoRigidity.Rz)
            Return infoRigidity
        End Function

        ''' <summary>
        ''' The API first fills the raw members cardpoint, off_1 and off_2. Only after that are they
        ''' turned into the typed CardinalPoint, Offset1 and Offset2, so those two steps must stay
        ''' in this order.
        ''' </summary>
        Function get_Info_cardinalPoint(csimodel As ETABSv17.cSapModel) As sInfo_FrameInsertionPoint
            Dim ret As Integer = -1
            Dim FrameName As String = Me.Name

            Dim infoIP As New sInfo_FrameInsertionPoint
            ret = csimodel.FrameObj.GetInsertionPoint(FrameName,
                                                      infoIP.cardpoint,
                                                      infoIP.Mirror2,
                                                      infoIP.StiffTransform,
                                                      infoIP.off_1,
                                                      infoIP.off_2,
                                                      infoIP.CSys)
            infoIP.CardinalPoint = CType(infoIP.cardpoint, eFrameCardinalPoint)
            ' Each offset array must hold at least three values, which become X, Y and Z in that
            ' order.
            infoIP.Offset1 = infoIP.Get_DoublePoint_to_SinfoPoint(infoIP.off_1)
            infoIP.Offset2 = infoIP.Get_DoublePoint_to_SinfoPoint(infoIP.off_2)

            Return infoIP

        End Function

        Function get_info_LocalAxes(csimodel As ETABSv17.cSapModel) As sInfo_FrameLocalAxes

            Dim ret As Integer = -1
            Dim FrameName As String = Me.Name
            Dim infoLA As New sInfo_FrameLocalAxes
            ret = csimodel.FrameObj.GetLocalAxes(FrameName, infoLA.Angle, infoLA.Advanced)

            Return infoLA

        End Function

        ''' <summary>
        ''' Copies the full Tekla profile string as Section, copies both end points through the
        ''' scaling setters, and takes the local axis angle from the beam's RotationOffset.
        ''' </summary>
        Sub SetValues_FromTeklaBeam(teklaBeam As Tekla.Structures.Model.Beam)

            Dim productprofile_split = teklaBeam.Profile.ProfileString
            ' The class [^\D+] matches only digits, so the split cuts at digit runs and keeps the
            ' letter parts. For example, "HEA300" gives "HEA" and "". The pieces are only written
            ' to the console.
            Dim splitWithCharacter() = System.Text.RegularExpressions.Regex.Split(productprofile_split, "[^\D+]+")
            For Each str As String In splitWithCharacter
                Console.WriteLine(str)
            Next
            Me.Section = teklaBeam.Profile.ProfileString
            Me.StartPoint = teklaBeam.StartPoint
            Me.EndPoint = teklaBeam.EndPoint

            Dim infoLa As New sInfo_FrameLocalAxes
            infoLa.Angle = teklaBeam.Position.RotationOffset
            Me.LocalAxes = infoLa
        End Sub

        ''' <summary>
        ''' Unlike SetValues_FromTeklaBeam, this leaves LocalAxes unchanged.
        ''' </summary>
        Sub SetValues_FromTeklaBeamsTEP(teklaBeam As Tekla.Structures.Model.Beam)
            Dim productprofile_split = teklaBeam.Profile.ProfileString
            ' The split cuts at every run that is not a digit or dot. A profile such as "D200"
            ' yields "" then "200", because the leading prefix leaves an empty first element.
            Dim splitWithCharacter() = System.Text.RegularExpressions.Regex.Split(productprofile_split, "[^\d.]+")
            For Each str As String In splitWithCharacter
                Console.WriteLine(str)
            Next
            ' Uses the second piece as the number, so "200" becomes section "P20". A profile
            ' without a non-numeric prefix puts its first number at index 0. In that case a
            ' different piece is used here, or the index is out of range.
            Me.Section = $"P{CDbl(splitWithCharacter(1)) * 0.1}"
            Me.StartPoint = teklaBeam.StartPoint
            Me.EndPoint = teklaBeam.EndPoint
        End Sub
    End Structure

    Public Structure sInfo_FrameLocalAxes

        Public Property Angle As Double
        Public Property Advanced As Boolean

    End Structure


    Public Structure sInfo_MatProps

        Public Property Name As String
        Public Property mattype As ETABSv17.eMatType
        Public Property Density As Double
        Public Property color As Integer
        Public Property GUID As String
        Public Property Notes As String

        Public Const UnitaryW = 2400.0

        ''' <summary>
        ''' Returns UnitaryW (2400) when mattype is concrete and 7850 for every other type. The
        ''' Density property is never read here.
        ''' </summary>
        Public Function GetDEnsity() As Double
            Dim Density As Double = 7850
            If ETABSv17.eMatType.Concrete.Equals(mattype) Then Density = UnitaryW
            Return Density
        End Function

    End Structure

    Public Structure sInfo_FrameDimSection

        ''' <summary>
        ''' In a VB Structure, members declared with Dim are Public.
        ''' </summary>
        Dim Name As String
        Dim T3 As Double
        Dim T2 As Double
        Dim TF As Double
        Dim TW As Double
        Dim T2B As Double
        Dim TfB As Double

        ''' <summary>
        ''' Keeps one frame type per API, each set by the matching Set_eFrameType overload. Setting
        ''' one does not clear the other.
        ''' </summary>
        Private Etabs_eFramePropType As ETABSv17.eFramePropType
        Private sap2000_eFramePropType As SAP2000v1.eFramePropType

        Sub Set_eFrameType(csiframetype As ETABSv17.eFramePropType)
            Etabs_eFramePropType = csiframetype
        End Sub

        Sub Set_eFrameType(csiframetype As SAP2000v1.eFramePropType)
            sap2000_eFramePropType = csiframetype

        End Sub

    End Structure


    Public Structure sInfo_FrameInsertionPoint

        Public Property CardinalPoint As eFrameCardinalPoint
        Public Property Mirror2 As Boolean
        Public Property StiffTransform As Boolean
        Public Property Offset1 As sInfo_Point
        Public Property Offset2 As sInfo_Point
        Public Property CSys As String

        ''' <summary>
        ''' off_1, off_2 and cardpoint are the raw buffers the ETABS GetInsertionPoint call writes
        ''' into. CardinalPoint, Offset1 and Offset2 are derived from them afterwards.
        ''' </summary>
        Public Property off_1 As Double()
        Public Property off_2 As Double()
        Public Property cardpoint As Integer

        ''' <summary>
        ''' Reads only indices 0 to 2, so an array shorter than three elements throws.
        ''' </summary>
        Public Function Get_DoublePoint_to_SinfoPoint(i As Double()) As OBRAVEL.MILEZA.BIMLINK.INFO_STRUCTURES.sInfo_Point
            Return New OBRAVEL.MILEZA.BIMLINK.INFO_STRUCTURES.sInfo_Point With {
                .X = i(0),
                .Y = i(1),
                .Z = i(2)
            }
        End Function

    End Structure


End Namespace

''' <summary>
''' Wraps a set of bridge-modelling interfaces so that each call goes to an inner object held by the
''' cWrapper base and reached as ObjInner. Every method passes its arguments straight through and
''' returns the inner integer result unchanged. Classes that own sub-objects build one child wrapper
''' per sub-interface in their constructors and expose it through a read-only property, so the
''' wrapper tree mirrors the interface tree. There are two ways to construct a wrapper: from an
''' inner object, where each child is built from what SafeProp returns, or from a channel name,
''' which is handed unchanged to every child.
''' </summary>
Friend Class wBridgeAdvancedSuper
    Inherits cWrapper(Of cBridgeAdvancedSuper)
    Implements cBridgeAdvancedSuper

    ''' <summary>
    ''' The eight child wrappers are created once in whichever constructor runs and are never
    ''' reassigned, so each property below returns the same instance on every read. Adding a child
    ''' means adding a field, a property and an assignment in both constructors; otherwise the
    ''' property yields Nothing.
    ''' </summary>
    Private m_BASConcBox As wBASConcBox
    Private m_BASConcBox2 As wBASConcBox2
    Private m_BASPrecastComp As wBASPrecastComp
    Private m_BASConcSlab As wBASConcSlab
    Private m_BASConcSolid As wBASConcSolid
    Private m_BASConcTBeam As wBASConcTBeam
    Private m_BASSteelIComp As wBASSteelIComp
    Private m_BASSteelUComp As wBASSteelUComp

    ''' <summary>
    ''' These members are Private but still satisfy the interface through Implements, so callers
    ''' reach them only through a cBridgeAdvancedSuper reference. The field's concrete wrapper is
    ''' returned as the interface type.
    ''' </summary>
    Private ReadOnly Property BASConcBox As cBASConcBox Implements cBridgeAdvancedSuper.BASConcBox
        Get
            Return m_BASConcBox
        End Get
    End Property

    Private ReadOnly Property BASConcBox2 As cBASConcBox2 Implements cBridgeAdvancedSuper.BASConcBox2
        Get
            Return m_BASConcBox2
        End Get
    End Property

    Private ReadOnly Property BASPrecastComp As cBASPrecastComp Implements cBridgeAdvancedSuper.BASPrecastComp
        Get
            Return m_BASPrecastComp
        End Get
    End Property

    Private ReadOnly Property BASConcSlab As cBASConcSlab Implements cBridgeAdvancedSuper.BASConcSlab
        Get
            Return m_BASConcSlab
        End Get
    End Property

    Private ReadOnly Property BASConcSolid As cBASConcSolid Implements cBridgeAdvancedSuper.BASConcSolid
        Get
            Return m_BASConcSolid
        End Get
    End Property

    Private ReadOnly Property BASConcTBeam As cBASConcTBeam Implements cBridgeAdvancedSuper.BASConcTBeam
        Get
            Return m_BASConcTBeam
        End Get
    End Property

    Private ReadOnly Property BASSteelIComp As cBASSteelIComp Implements cBridgeAdvancedSuper.BASSteelIComp
        Get
            Return m_BASSteelIComp
        End Get
    End Property

    Private ReadOnly Property BASSteelUComp As cBASSteelUComp Implements cBridgeAdvancedSuper.BASSteelUComp
        Get
            Return m_BASSteelUComp
        End Get
    End Property

    ''' <summary>
    ''' Count is ByRef, so the inner call's write reaches the caller's variable directly. The
    ''' wrapper neither reads nor resets it, so after the call it holds whatever the inner object
    ''' left there.
    ''' </summary>
    Private Function CountSuperCut(
                Name As String,
                ByRef Count As Integer
                ) As Integer Implements cBridgeAdvancedSuper.CountSuperCut

        Return ObjInner.CountSuperCut(
                Name,
                Count
                )

    End Function

    ''' <summary>
    ''' CutIndex is forwarded without any range check here. Whether an index beyond the cut count is
    ''' rejected depends on the inner object and shows up only in the returned integer.
    ''' </summary>
    Private Function CountSuperCutStressPoint(
                Name As String,
                CutIndex As Integer,
                ByRef Count As Integer
                ) As Integer Implements cBridgeAdvancedSuper.CountSuperCutStressPoint

        Return ObjInner.CountSuperCutStressPoint(
                Name,
                CutIndex,
                Count
                )

    End Function

    ''' <summary>
    ''' Span and Item are passed through as plain integers and the wrapper gives Item no meaning.
    ''' The valid codes, and the result for an unknown code, are fixed entirely by the inner
    ''' implementation.
    ''' </summary>
    Private Function GetSpanData(
                Name As String,
                Span As Integer,
                Item As Integer,
                ByRef Value As Double
                ) As Integer Implements cBridgeAdvancedSuper.GetSpanData

        Return ObjInner.GetSpanData(
                Name,
                Span,
                Item,
                Value
                )

    End Function

    ''' <summary>
    ''' All four arrays are ByRef, so the inner call can replace each array reference outright
    ''' instead of only writing elements. The wrapper compares neither Count nor the array lengths.
    ''' </summary>
    Private Function GetSpanSupports(
                Name As String,
                ByRef Count As Integer,
                ByRef Station() As Double,
                ByRef Skew() As Double,
                ByRef SupportType() As Integer,
                ByRef Continuity() As Integer
                ) As Integer Implements cBridgeAdvancedSuper.GetSpanSupports

        Return ObjInner.GetSpanSupports(
                Name,
                Count,
                Station,
                Skew,
                SupportType,
                Continuity
                )

    End Function

    ''' <summary>
    ''' Returns the same outputs as GetSpanSupports plus SupportLeft and SupportRight. The two
    ''' forward to separate inner members, so a change to one signature must be mirrored only in its
    ''' own forwarder and interface member.
    ''' </summary>
    Private Function GetSpanSupports_1(
                Name As String,
                ByRef Count As Integer,
                ByRef Station() As Double,
                ByRef Skew() As Double,
                ByRef SupportType() As Integer,
                ByRef Continuity() As Integer,
                ByRef SupportLeft() As Integer,
                ByRef SupportRight() As Integer
                ) As Integer Implements cBridgeAdvancedSuper.GetSpanSupports_1

        Return ObjInner.GetSpanSupports_1(
                Name,
                Count,
                Station,
                Skew,
                SupportType,
                Continuity,
                SupportLeft,
                SupportRight
                )

    End Function

    ''' <summary>
    ''' Nine values come back through ByRef: Location is an Integer and the geometric outputs are
    ''' Double. None of them is initialised here, so after a call they hold only what the inner call
    ''' wrote or left.
    ''' </summary>
    Private Function GetSuperCutLocation(
                Name As String,
                CutIndex As Integer,
                ByRef Location As Integer,
                ByRef Station As Double,
                ByRef XRefPt As Double,
                ByRef YRefPt As Double,
                ByRef Skew As Double,
                ByRef Grade As Double,
                ByRef SuperElev As Double
                ) As Integer Implements cBridgeAdvancedSuper.GetSuperCutLocation

        Return ObjInner.GetSuperCutLocation(
                Name,
                CutIndex,
                Location,
                Station,
                XRefPt,
                YRefPt,
                Skew,
                Grade,
                SuperElev
                )

    End Function

    ''' <summary>
    ''' Returns the full property set for one cut as 21 outputs after CutIndex, with MatPropBase the
    ''' only String. Arguments are passed by position, so their order must match the inner signature
    ''' exactly; transposing two same-typed Doubles such as I22 and I33 would compile and silently
    ''' swap results.
    ''' </summary>
    Private Function GetSuperCutSectionProperties(
                Name As String,
                CutIndex As Integer,
                ByRef MatPropBase As String,
                ByRef XCG As Double,
                ByRef YCG As Double,
                ByRef Angle As Double,
                ByRef T3 As Double,
                ByRef T2 As Double,
                ByRef Area As Double,
                ByRef As2 As Double,
                ByRef As3 As Double,
                ByRef Torsion As Double,
                ByRef I22 As Double,
                ByRef I33 As Double,
                ByRef I23 As Double,
                ByRef S22Pos As Double,
                ByRef S22Neg As Double,
                ByRef S33Pos As Double,
                ByRef S33Neg As Double,
                ByRef Z22 As Double,
                ByRef Z33 As Double,
                ByRef XPna As Double,
                ByRef YPna As Double
                ) As Integer Implements cBridgeAdvancedSuper.GetSuperCutSectionProperties

        Return ObjInner.GetSuperCutSectionProperties(
                Name,
                CutIndex,
                MatPropBase,
                XCG,
                YCG,
                Angle,
                T3,
                T2,
                Area,
                As2,
                As3,
                Torsion,
                I22,
                I33,
                I23,
                S22Pos,
                S22Neg,
                S33Pos,
                S33Neg,
                Z22,
                Z33,
                XPna,
                YPna
                )

    End Function

    ''' <summary>
    ''' Returns 16 of the 21 outputs of GetSuperCutSectionProperties, leaving out Torsion, Z22, Z33,
    ''' XPna and YPna. Both members forward independently, and the wrapper derives neither result
    ''' from the other.
    ''' </summary>
    Private Function GetSuperCutSectionPropertiesQuick(
                Name As String,
                CutIndex As Integer,
                ByRef MatPropBase As String,
                ByRef XCG As Double,
                ByRef YCG As Double,
                ByRef Angle As Double,
                ByRef T3 As Double,
                ByRef T2 As Double,
                ByRef Area As Double,
                ByRef As2 As Double,
                ByRef As3 As Double,
                ByRef I22 As Double,
                ByRef I33 As Double,
                ByRef I23 As Double,
                ByRef S22Pos As Double,
                ByRef S22Neg As Double,
                ByRef S33Pos As Double,
                ByRef S33Neg As Double
                ) As Integer Implements cBridgeAdvancedSuper.GetSuperCutSectionPropertiesQuick

        Return ObjInner.GetSuperCutSectionPropertiesQuick(
                Name,
                CutIndex,
                MatPropBase,
                XCG,
                YCG,
                Angle,
                T3,
                T2,
                Area,
                As2,
                As3,
                I22,
                I33,
                I23,
                S22Pos,
                S22Neg,
                S33Pos,
                S33Neg
                )

    End Function

    ''' <summary>
    ''' PointIndex and CutIndex together address one stress point. CountSuperCutStressPoint takes
    ''' the same Name and CutIndex and returns a count, but this method does not check PointIndex
    ''' against it.
    ''' </summary>
    Private Function GetSuperCutStressPoint(
                Name As String,
                CutIndex As Integer,
                PointIndex As Integer,
                ByRef X As Double,
                ByRef Y As Double,
                ByRef MatProp As String,
                ByRef Note As String
                ) As Integer Implements cBridgeAdvancedSuper.GetSuperCutStressPoint

        Return ObjInner.GetSuperCutStressPoint(
                Name,
                CutIndex,
                PointIndex,
                X,
                Y,
                MatProp,
                Note
                )

    End Function

    ''' <summary>
    ''' Like GetSpanData but keyed by cut instead of span: each call returns one Double chosen by
    ''' Item, so reading several items takes one forwarded call per item.
    ''' </summary>
    Private Function GetSuperCutValues(
                Name As String,
                CutIndex As Integer,
                Item As Integer,
                ByRef Value As Double
                ) As Integer Implements cBridgeAdvancedSuper.GetSuperCutValues

        Return ObjInner.GetSuperCutValues(
                Name,
                CutIndex,
                Item,
                Value
                )

    End Function

    ''' <summary>
    ''' Returns two cut indices for a named segment through ByRef integers. They are neither
    ''' validated nor ordered here, so any relation between them comes from the inner object alone.
    ''' </summary>
    Private Function GetSpanSegmentSuperCuts(
                Name As String,
                SegmentName As String,
                ByRef IndexDownSta As Integer,
                ByRef IndexUpSta As Integer
                ) As Integer Implements cBridgeAdvancedSuper.GetSpanSegmentSuperCuts

        Return ObjInner.GetSpanSegmentSuperCuts(
                Name,
                SegmentName,
                IndexDownSta,
                IndexUpSta
                )

    End Function

    ''' <summary>
    ''' Span, GirderIndex and PlateType select one plate run. The six per-segment arrays and
    ''' ExtraDataForUGirder are all ByRef and filled in one forwarded call, and NumberSegments is
    ''' returned alongside them without being checked against their lengths.
    ''' </summary>
    Private Function GetGirderPlateSegments(
                Name As String,
                Span As Integer,
                GirderIndex As Integer,
                PlateType As Integer,
                ByRef NumberSegments As Integer,
                ByRef StartWidth() As Double,
                ByRef StartThick() As Double,
                ByRef EndWidth() As Double,
                ByRef EndThick() As Double,
                ByRef Length() As Double,
                ByRef PlateMaterial() As String,
                ByRef ExtraDataForUGirder() As Double
                ) As Integer Implements cBridgeAdvancedSuper.GetGirderPlateSegments

        Return ObjInner.GetGirderPlateSegments(
                Name,
                Span,
                GirderIndex,
                PlateType,
                NumberSegments,
                StartWidth,
                StartThick,
                EndWidth,
                EndThick,
                Length,
                PlateMaterial,
                ExtraDataForUGirder
                )

    End Function

    ''' <summary>
    ''' This getter returns two more columns than SetStiffDefMethodTbl accepts, PanelLength and
    ''' BridgePanelNumber. In a get-then-set round trip those two cannot be written back, since no
    ''' setter here takes them.
    ''' </summary>
    Private Function GetStiffDefMethodTbl(
                Name As String,
                ByRef NumberItems As Integer,
                ByRef BridgeGirderIndex() As Integer,
                ByRef PanelIndex() As Integer,
                ByRef Method() As String,
                ByRef NumberSets() As Integer,
                ByRef PanelLength() As Double,
                ByRef BridgePanelNumber() As Integer
                ) As Integer Implements cBridgeAdvancedSuper.GetStiffDefMethodTbl

        Return ObjInner.GetStiffDefMethodTbl(
                Name,
                NumberItems,
                BridgeGirderIndex,
                PanelIndex,
                Method,
                NumberSets,
                PanelLength,
                BridgePanelNumber
                )

    End Function

    ''' <summary>
    ''' The input arrays are ByVal, so the inner call cannot rebind the caller's variables, although
    ''' it can still write their elements because arrays are reference types. NumberItems is passed
    ''' separately and is not compared with the array lengths here.
    ''' </summary>
    Private Function SetStiffDefMethodTbl(
                Name As String,
                NumberItems As Integer,
                BridgeGirderIndex() As Integer,
                PanelIndex() As Integer,
                Method() As String,
                NumberSets() As Integer
                ) As Integer Implements cBridgeAdvancedSuper.SetStiffDefMethodTbl

        Return ObjInner.SetStiffDefMethodTbl(
                Name,
                NumberItems,
                BridgeGirderIndex,
                PanelIndex,
                Method,
                NumberSets
                )

    End Function

    ''' <summary>
    ''' Mirrors GetStiffDefMethodTbl for the uniform case, with PanelLength again returned but not
    ''' accepted by SetStiffUniformTbl.
    ''' </summary>
    Private Function GetStiffUniformTbl(
                Name As String,
                ByRef NumberItems As Integer,
                ByRef BridgeGirderIndex() As Integer,
                ByRef PanelIndex() As Integer,
                ByRef NumberStiffeners() As Integer,
                ByRef PanelLength() As Double
                ) As Integer Implements cBridgeAdvancedSuper.GetStiffUniformTbl

        Return ObjInner.GetStiffUniformTbl(
                Name,
                NumberItems,
                BridgeGirderIndex,
                PanelIndex,
                NumberStiffeners,
                PanelLength
                )

    End Function

    ''' <summary>
    ''' Takes the count and the first three arrays that GetStiffUniformTbl returns, without
    ''' PanelLength. Getter output can therefore be fed back by passing those four values unchanged.
    ''' </summary>
    Private Function SetStiffUniformTbl(
                Name As String,
                NumberItems As Integer,
                BridgeGirderIndex() As Integer,
                PanelIndex() As Integer,
                NumberStiffeners() As Integer
                ) As Integer Implements cBridgeAdvancedSuper.SetStiffUniformTbl

        Return ObjInner.SetStiffUniformTbl(
                Name,
                NumberItems,
                BridgeGirderIndex,
                PanelIndex,
                NumberStiffeners
                )

    End Function

    ''' <summary>
    ''' In the custom table each row adds StiffenerIndex, Spacing and NumberSpaces, and PanelLength
    ''' is again output only.
    ''' </summary>
    Private Function GetStiffCustomTbl(
                Name As String,
                ByRef NumberItems As Integer,
                ByRef BridgeGirderIndex() As Integer,
                ByRef PanelIndex() As Integer,
                ByRef StiffenerIndex() As Integer,
                ByRef Spacing() As Double,
                ByRef NumberSpaces() As Integer,
                ByRef PanelLength() As Double
                ) As Integer Implements cBridgeAdvancedSuper.GetStiffCustomTbl

        Return ObjInner.GetStiffCustomTbl(
                Name,
                NumberItems,
                BridgeGirderIndex,
                PanelIndex,
                StiffenerIndex,
                Spacing,
                NumberSpaces,
                PanelLength
                )

    End Function

    ''' <summary>
    ''' As with the other setters, the arrays are only relayed. A mismatch between NumberItems and
    ''' an array length reaches the inner object unchanged and is reported, if at all, in the return
    ''' code.
    ''' </summary>
    Private Function SetStiffCustomTbl(
                Name As String,
                NumberItems As Integer,
                BridgeGirderIndex() As Integer,
                PanelIndex() As Integer,
                StiffenerIndex() As Integer,
                Spacing() As Double,
                NumberSpaces() As Integer
                ) As Integer Implements cBridgeAdvancedSuper.SetStiffCustomTbl

        Return ObjInner.SetStiffCustomTbl(
                Name,
                NumberItems,
                BridgeGirderIndex,
                PanelIndex,
                StiffenerIndex,
                Spacing,
                NumberSpaces
                )

    End Function

    ''' <summary>
    ''' VB requires MyBase.New to be the first statement, so the base is set up before any SafeProp
    ''' call. Each child is then built from what SafeProp yields for a lambda reading the matching
    ''' property of a cBridgeAdvancedSuper.
    ''' </summary>
    Public Sub New(objInner As Object)
        MyBase.New(objInner)
        ' Children are built in a different order from the field list: the two steel wrappers come
        ' before the slab, solid and T-beam ones. Both constructors use this same order, so keep
        ' them aligned when editing.
        m_BASConcBox = New wBASConcBox(Me.SafeProp(Function(t As cBridgeAdvancedSuper) t.BASConcBox))
        m_BASConcBox2 = New wBASConcBox2(Me.SafeProp(Function(t As cBridgeAdvancedSuper) t.BASConcBox2))
        m_BASPrecastComp = New wBASPrecastComp(Me.SafeProp(Function(t As cBridgeAdvancedSuper) t.BASPrecastComp))
        m_BASSteelIComp = New wBASSteelIComp(Me.SafeProp(Function(t As cBridgeAdvancedSuper) t.BASSteelIComp))
        m_BASSteelUComp = New wBASSteelUComp(Me.SafeProp(Function(t As cBridgeAdvancedSuper) t.BASSteelUComp))
        m_BASConcSlab = New wBASConcSlab(Me.SafeProp(Function(t As cBridgeAdvancedSuper) t.BASConcSlab))
        m_BASConcSolid = New wBASConcSolid(Me.SafeProp(Function(t As cBridgeAdvancedSuper) t.BASConcSolid))
        m_BASConcTBeam = New wBASConcTBeam(Me.SafeProp(Function(t As cBridgeAdvancedSuper) t.BASConcTBeam))
    End Sub

    ''' <summary>
    ''' The channel name is passed unchanged to the base and to all eight children, so the whole
    ''' subtree shares one channel and no child derives its own name.
    ''' </summary>
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
        m_BASConcBox = New wBASConcBox(channelName)
        m_BASConcBox2 = New wBASConcBox2(channelName)
        m_BASPrecastComp = New wBASPrecastComp(channelName)
        m_BASSteelIComp = New wBASSteelIComp(channelName)
        m_BASSteelUComp = New wBASSteelUComp(channelName)
        m_BASConcSlab = New wBASConcSlab(channelName)
        m_BASConcSolid = New wBASConcSolid(channelName)
        m_BASConcTBeam = New wBASConcTBeam(channelName)
    End Sub

End Class
''' <summary>
''' A single forwarder for listing pour names, with no child wrappers; both constructors only call
''' the base.
''' </summary>
Friend Class wBridgeConcretePour
    Inherits cWrapper(Of cBridgeConcretePour)
    Implements cBridgeConcretePour

    ''' <summary>
    ''' NumberNames and MyName come back together through ByRef. The wrapper neither sizes nor
    ''' clears MyName before the call, so its contents afterwards are what the inner call left.
    ''' </summary>
    Private Function GetNameList(
                ByRef NumberNames As Integer,
                ByRef MyName() As String
                ) As Integer Implements cBridgeConcretePour.GetNameList

        Return ObjInner.GetNameList(
                NumberNames,
                MyName
                )

    End Function

    Public Sub New(objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class
''' <summary>
''' Wraps cross diaphragms and owns three child wrappers, Beam, Brace and Solid. Their fields are
''' split between the top and bottom of the class, which VB permits because declaration order inside
''' a class does not affect use.
''' </summary>
Friend Class wBridgeCrossDiaphragm
    Inherits cWrapper(Of cBridgeCrossDiaphragm)
    Implements cBridgeCrossDiaphragm

    ''' <summary>
    ''' ParentDiaphragm is Optional but ByRef, so a caller may omit it, and when an argument is
    ''' supplied the inner call can write back into it.
    ''' </summary>
    Private Function Add(
                Name As String,
                DType As Integer,
                Optional ByRef ParentDiaphragm As String = ""
                ) As Integer Implements cBridgeCrossDiaphragm.Add

        Return ObjInner.Add(
                Name,
                DType,
                ParentDiaphragm
                )

    End Function

    Private m_Beam As wBCD_Beam

    Private ReadOnly Property Beam As cBCD_Beam Implements cBridgeCrossDiaphragm.Beam
        Get
            Return m_Beam
        End Get
    End Property

    ''' <summary>
    ''' Returns m_Brace, which is declared near the end of the class. Both constructors assign it,
    ''' so after construction this property never reads an unassigned field.
    ''' </summary>
    Private ReadOnly Property Brace As cBCD_Brace Implements cBridgeCrossDiaphragm.Brace
        Get
            Return m_Brace
        End Get
    End Property

    Private Function Delete(
                Name As String
                ) As Integer Implements cBridgeCrossDiaphragm.Delete

        Return ObjInner.Delete(
                Name
                )

    End Function

    ''' <summary>
    ''' DType comes back ByRef as an Integer; Add and GetNameList take a parameter of the same name
    ''' and type.
    ''' </summary>
    Private Function GetCrossDiaphragmType(
                Name As String,
                ByRef DType As Integer
                ) As Integer Implements cBridgeCrossDiaphragm.GetCrossDiaphragmType

        Return ObjInner.GetCrossDiaphragmType(
                Name,
                DType
                )

    End Function

    ''' <summary>
    ''' When the caller omits DType, 0 is forwarded. The wrapper gives 0 no meaning of its own, so
    ''' its effect is set by the inner object.
    ''' </summary>
    Private Function GetNameList(
                ByRef NumberNames As Integer,
                ByRef MyName() As String,
                Optional DType As Integer = 0
                ) As Integer Implements cBridgeCrossDiaphragm.GetNameList

        Return ObjInner.GetNameList(
                NumberNames,
                MyName,
                DType
                )

    End Function

    Private ReadOnly Property Solid As cBCD_Solid Implements cBridgeCrossDiaphragm.Solid
        Get
            Return m_Solid
        End Get
    End Property

    ''' <summary>
    ''' Builds the three children through SafeProp, using lambdas over cBridgeCrossDiaphragm that
    ''' read Beam, Brace and Solid respectively.
    ''' </summary>
    Public Sub New(objInner As Object)
        MyBase.New(objInner)
        m_Beam = New wBCD_Beam(Me.SafeProp(Function(t As cBridgeCrossDiaphragm) t.Beam))
        m_Brace = New wBCD_Brace(Me.SafeProp(Function(t As cBridgeCrossDiaphragm) t.Brace))
        m_Solid = New wBCD_Solid(Me.SafeProp(Function(t As cBridgeCrossDiaphragm) t.Solid))
    End Sub

    ''' <summary>
    ''' The same channel name goes to all three children, and the assignment order matches the
    ''' object-based constructor.
    ''' </summary>
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
        m_Beam = New wBCD_Beam(channelName)
        m_Brace = New wBCD_Brace(channelName)
        m_Solid = New wBCD_Solid(channelName)
    End Sub

    ''' <summary>
    ''' Declared after the constructors but assigned by them, like m_Beam above.
    ''' </summary>
    Private m_Brace As wBCD_Brace
    Private m_Solid As wBCD_Solid
End Class
''' <summary>
''' Group wrapper with a single forwarder and no children.
''' </summary>
Friend Class wBridgeGroup
    Inherits cWrapper(Of cBridgeGroup)
    Implements cBridgeGroup

    ''' <summary>
    ''' Unlike the other GetNameList forwarders, this one takes BridgeObj as input and also returns
    ''' a MyType array through ByRef. The wrapper does not relate MyType to MyName or check their
    ''' lengths.
    ''' </summary>
    Private Function GetNameList(
                BridgeObj As String,
                ByRef NumberNames As Integer,
                ByRef MyName() As String,
                ByRef MyType() As Integer
                ) As Integer Implements cBridgeGroup.GetNameList

        Return ObjInner.GetNameList(
                BridgeObj,
                NumberNames,
                MyName,
                MyType
                )

    End Function

    Public Sub New(objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class
''' <summary>
''' Layout-line wrapper with two forwarders and no children.
''' </summary>
Friend Class wBridgeLayoutLine
    Inherits cWrapper(Of cBridgeLayoutLine)
    Implements cBridgeLayoutLine

    ''' <summary>
    ''' Returns ten outputs. InitBearing is a String while InitBearingVal is a Double; both are
    ''' returned as the inner call leaves them, with no conversion between the two here.
    ''' </summary>
    Private Function GetLayoutLineDataGeneral(
                Name As String,
                ByRef CoordSys As String,
                ByRef InitStation As Double,
                ByRef InitBearing As String,
                ByRef InitBearingVal As Double,
                ByRef InitGrade As Double,
                ByRef EndStation As Double,
                ByRef X As Double,
                ByRef Y As Double,
                ByRef Z As Double
                ) As Integer Implements cBridgeLayoutLine.GetLayoutLineDataGeneral

        Return ObjInner.GetLayoutLineDataGeneral(
                Name,
                CoordSys,
                InitStation,
                InitBearing,
                InitBearingVal,
                InitGrade,
                EndStation,
                X,
                Y,
                Z
                )

    End Function

    Private Function GetNameList(
                ByRef NumberNames As Integer,
                ByRef MyName() As String
                ) As Integer Implements cBridgeLayoutLine.GetNameList

        Return ObjInner.GetNameList(
                NumberNames,
                MyName
                )

    End Function

    Public Sub New(objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class
''' <summary>
''' The top of this wrapper tree: it owns five children, one per sub-interface of cBridgeModeler,
''' and has no forwarding methods of its own.
''' </summary>
Friend Class wBridgeModeler
    Inherits cWrapper(Of cBridgeModeler)
    Implements cBridgeModeler

    ''' <summary>
    ''' Some of these children are themselves wrappers with children; wBridgeCrossDiaphragm and
    ''' wBridgeSection build their own subtrees in their constructors. Constructing a wBridgeModeler
    ''' therefore builds those levels too.
    ''' </summary>
    Private m_CrossDiaphragm As wBridgeCrossDiaphragm
    Private m_SuperSection As wBridgeSection
    Private m_LayoutLine As wBridgeLayoutLine
    Private m_BridgeObj As wBridge
    Private m_ConcretePour As wBridgeConcretePour

    Private ReadOnly Property CrossDiaphragm As cBridgeCrossDiaphragm Implements cBridgeModeler.CrossDiaphragm
        Get
            Return m_CrossDiaphragm
        End Get
    End Property

    Private ReadOnly Property SuperSection As cBridgeSection Implements cBridgeModeler.SuperSection
        Get
            Return m_SuperSection
        End Get
    End Property

    Private ReadOnly Property LayoutLine As cBridgeLayoutLine Implements cBridgeModeler.LayoutLine
        Get
            Return m_LayoutLine
        End Get
    End Property

    Private ReadOnly Property BridgeObj As cBridge Implements cBridgeModeler.BridgeObj
        Get
            Return m_BridgeObj
        End Get
    End Property

    Private ReadOnly Property ConcretePour As cBridgeConcretePour Implements cBridgeModeler.ConcretePour
        Get
            Return m_ConcretePour
        End Get
    End Property

    ''' <summary>
    ''' SafeProp is called once per child with a lambda over cBridgeModeler, and each result goes to
    ''' that child's object constructor. Those constructors in turn make their own SafeProp calls
    ''' for grandchildren, as wBridgeCrossDiaphragm and wBridgeSection do.
    ''' </summary>
    Public Sub New(objInner As Object)
        MyBase.New(objInner)
        m_CrossDiaphragm = New wBridgeCrossDiaphragm(Me.SafeProp(Function(t As cBridgeModeler) t.CrossDiaphragm))
        m_SuperSection = New wBridgeSection(Me.SafeProp(Function(t As cBridgeModeler) t.SuperSection))
        m_LayoutLine = New wBridgeLayoutLine(Me.SafeProp(Function(t As cBridgeModeler) t.LayoutLine))
        m_BridgeObj = New wBridge(Me.SafeProp(Function(t As cBridgeModeler) t.BridgeObj))
        m_ConcretePour = New wBridgeConcretePour(Me.SafeProp(Function(t As cBridgeModeler) t.ConcretePour))
    End Sub

    ''' <summary>
    ''' Because the same name is passed down, every wrapper created beneath this one through the
    ''' child constructors shown here shares the channel.
    ''' </summary>
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
        m_CrossDiaphragm = New wBridgeCrossDiaphragm(channelName)
        m_SuperSection = New wBridgeSection(channelName)
        m_LayoutLine = New wBridgeLayoutLine(channelName)
        m_BridgeObj = New wBridge(channelName)
        m_ConcretePour = New wBridgeConcretePour(channelName)
    End Sub

End Class
''' <summary>
''' Section wrapper with add, delete, list, type and validate forwarders plus two steel-girder
''' children.
''' </summary>
Friend Class wBridgeSection
    Inherits cWrapper(Of cBridgeSection)
    Implements cBridgeSection

    ''' <summary>
    ''' Follows the same Optional ByRef pattern as wBridgeCrossDiaphragm.Add: parentSection may be
    ''' omitted, and when it is supplied the inner call can write back into it.
    ''' </summary>
    Private Function Add(
                Name As String,
                SectionType As Integer,
                Optional ByRef parentSection As String = ""
                ) As Integer Implements cBridgeSection.Add

        Return ObjInner.Add(
                Name,
                SectionType,
                parentSection
                )

    End Function

    Private Function Delete(
                Name As String
                ) As Integer Implements cBridgeSection.Delete

        Return ObjInner.Delete(
                Name
                )

    End Function

    ''' <summary>
    ''' When SectionType is omitted, 0 is forwarded as is, and the wrapper gives it no meaning.
    ''' </summary>
    Private Function GetNameList(
                ByRef NumberNames As Integer,
                ByRef MyName() As String,
                Optional SectionType As Integer = 0
                ) As Integer Implements cBridgeSection.GetNameList

        Return ObjInner.GetNameList(
                NumberNames,
                MyName,
                SectionType
                )

    End Function

    ''' <summary>
    ''' The SectionType output has the same Integer type as the input to Add and the optional
    ''' argument of GetNameList.
    ''' </summary>
    Private Function GetSectionType(
                Name As String,
                ByRef SectionType As Integer
                ) As Integer Implements cBridgeSection.GetSectionType

        Return ObjInner.GetSectionType(
                Name,
                SectionType
                )

    End Function

    Private m_SteelGirderI As wBS_SteelGirderI
    Private m_SteelGirderU As wBS_SteelGirderU

    Private ReadOnly Property SteelGirderI As cBS_SteelGirderI Implements cBridgeSection.SteelGirderI
        Get
            Return m_SteelGirderI
        End Get
    End Property

    Private ReadOnly Property SteelGirderU As cBS_SteelGirderU Implements cBridgeSection.SteelGirderU
        Get
            Return m_SteelGirderU
        End Get
    End Property

    ''' <summary>
    ''' The returned Integer and IsValid are separate values and the wrapper derives neither from
    ''' the other, so callers have to inspect both; ErrorMsg is likewise only relayed.
    ''' </summary>
    Private Function Validate(
                Name As String,
                ByRef IsValid As Boolean,
                ByRef ErrorMsg As String
                ) As Integer Implements cBridgeSection.Validate

        Return ObjInner.Validate(
                Name,
                IsValid,
                ErrorMsg
                )

    End Function

    ''' <summary>
    ''' Both girder children come from SafeProp lambdas over cBridgeSection.
    ''' </summary>
    Public Sub New(objInner As Object)
        MyBase.New(objInner)
        m_SteelGirderI = New wBS_SteelGirderI(Me.SafeProp(Function(t As cBridgeSection) t.SteelGirderI))
        m_SteelGirderU = New wBS_SteelGirderU(Me.SafeProp(Function(t As cBridgeSection) t.SteelGirderU))
    End Sub

    ''' <summary>
    ''' Both girder children receive the same channel name as this section wrapper.
    ''' </summary>
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
        m_SteelGirderI = New wBS_SteelGirderI(channelName)
        m_SteelGirderU = New wBS_SteelGirderU(channelName)
    End Sub

End Class

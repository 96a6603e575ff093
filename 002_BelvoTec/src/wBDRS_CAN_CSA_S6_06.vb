''' <summary>
''' Wraps an inner object behind the cBDRS_CAN_CSA_S6_06 interface. Each sub-object the interface
''' exposes gets its own child wrapper, built once in a constructor and handed back unchanged by a
''' read-only property. Four request-level get/set functions go straight through to the inner object
''' and return its integer result untouched. The two constructors differ only in where the children
''' come from: the matching members of an existing inner object, or the same channel name the parent
''' gets. Only the constructors assign the child fields, so each property returns the same instance
''' for the wrapper's whole life.
''' </summary>
Friend Class wBDRS_CAN_CSA_S6_06
    Inherits cWrapper(Of cBDRS_CAN_CSA_S6_06)
    Implements cBDRS_CAN_CSA_S6_06

    ''' <summary>
    ''' Builds the wrapper around an already existing inner object, given as Object, so its type is
    ''' not checked here.
    ''' </summary>
    Sub New(ByVal objInner As Object)
        ' VB requires the base constructor call to come first, so the base is set up with objInner
        ' before any of the SafeProp calls below, which are base-class members.
        MyBase.New(objInner)
        ' Each child is built from what SafeProp returns for a lambda that picks the matching
        ' member of the inner object. A child therefore wraps the inner object's own sub-object,
        ' and the parent and child trees line up one to one.
        m_ConcBoxFlexure = New wBDRS_CANCSAS606_CBoxFlex(SafeProp(Function(t) t.ConcBoxFlexure))
        m_ConcBoxShear = New wBDRS_CANCSAS606_CBoxShr(SafeProp(Function(t) t.ConcBoxShear))
        m_ConcBoxStress = New wBDRS_CANCSAS606_CBoxStr(SafeProp(Function(t) t.ConcBoxStress))
        m_ConcBox2Flexure = New wBDRS_CANCSAS606_CBox2Flex(SafeProp(Function(t) t.ConcBox2Flexure))
        m_ConcBox2Shear = New wBDRS_CANCSAS606_CBox2Shr(SafeProp(Function(t) t.ConcBox2Shear))
        m_ConcBox2Stress = New wBDRS_CANCSAS606_CBox2Str(SafeProp(Function(t) t.ConcBox2Stress))
        m_PrecastCompFlexure = New wBDRS_CANCSAS606_PCCompFlex(SafeProp(Function(t) t.PrecastCompFlexure))
        m_PrecastCompShear = New wBDRS_CANCSAS606_PCCompShr(SafeProp(Function(t) t.PrecastCompShear))
        m_PrecastCompStress = New wBDRS_CANCSAS606_PCCompStr(SafeProp(Function(t) t.PrecastCompStress))
        m_SteelICompConstruct = New wBDRS_CSAS606_SICompCnstr(SafeProp(Function(t) t.SteelICompConstruct))
        ' The NonStgd variants are separate members on the inner object, so they get their own
        ' lambdas and their own child wrappers rather than sharing one with the plain
        ' constructibility entries.
        m_SteelICompConstructNonStgd = New wBDRS_CSAS606_SICompCnstNS(SafeProp(Function(t) t.SteelICompConstructNonStgd))
        m_SteelICompService = New wBDRS_CSAS606_SICompServ(SafeProp(Function(t) t.SteelICompService))
        m_SteelICompStrength = New wBDRS_CSAS606_SICompStr(SafeProp(Function(t) t.SteelICompStrength))
        m_SteelUCompConstruct = New wBDRS_CANCSA_S6_06_SteelUCompConstructibility(SafeProp(Function(t) t.SteelUCompConstruct))
        m_SteelUCompConstructNonStgd = New wBDRS_CANCSA_S6_06_SteelUCompConstructibilityNonStgd(SafeProp(Function(t) t.SteelUCompConstructNonStgd))
        m_SteelUCompService = New wBDRS_CANCSA_S6_06_SteelUCompService(SafeProp(Function(t) t.SteelUCompService))
        m_SteelUCompStrength = New wBDRS_CANCSA_S6_06_SteelUCompStrength(SafeProp(Function(t) t.SteelUCompStrength))
        ' The rating children follow the same pattern as the check children above. Any member
        ' added to the interface needs a line here and a matching line in the channel-name
        ' constructor, or its field stays Nothing on that path.
        m_ConcBoxFlexureRating = New wBDRS_CANCSAS606_CBoxFlexRating(SafeProp(Function(t) t.ConcBoxFlexureRating))
        m_ConcBoxShearRating = New wBDRS_CANCSAS606_CBoxShrRating(SafeProp(Function(t) t.ConcBoxShearRating))
        m_ConcBox2FlexureRating = New wBDRS_CANCSAS606_CBox2FlexRating(SafeProp(Function(t) t.ConcBox2FlexureRating))
        m_ConcBox2ShearRating = New wBDRS_CANCSAS606_CBox2ShrRating(SafeProp(Function(t) t.ConcBox2ShearRating))
        m_PrecastCompFlexureRating = New wBDRS_CANCSAS606_PCCompFlexRating(SafeProp(Function(t) t.PrecastCompFlexureRating))
        m_PrecastCompShearRating = New wBDRS_CANCSAS606_PCCompShrRating(SafeProp(Function(t) t.PrecastCompShearRating))
        m_SteelICompServiceRating = New wBDRS_CSAS606_SICompServRating(SafeProp(Function(t) t.SteelICompServiceRating))
        m_SteelICompStrengthRating = New wBDRS_CSAS606_SICompStrRating(SafeProp(Function(t) t.SteelICompStrengthRating))
        m_SteelUCompServiceRating = New wBDRS_CANCSA_S6_06_SteelUCompServiceRating(SafeProp(Function(t) t.SteelUCompServiceRating))
        m_SteelUCompStrengthRating = New wBDRS_CANCSA_S6_06_SteelUCompStrengthRating(SafeProp(Function(t) t.SteelUCompStrengthRating))
    End Sub

    ''' <summary>
    ''' Builds the wrapper from a channel name instead of an inner object, and every child below is
    ''' built from that same name.
    ''' </summary>
    Sub New(ByVal channelName As String)
        ' The base receives the channel name, as in the other constructor it receives the inner
        ' object.
        MyBase.New(channelName)
        ' No SafeProp here: each child is built from channelName alone, so parent and children
        ' share one channel and do not depend on an inner object's members. The list of fields
        ' must match the first constructor entry for entry.
        m_ConcBoxFlexure = New wBDRS_CANCSAS606_CBoxFlex(channelName)
        m_ConcBoxShear = New wBDRS_CANCSAS606_CBoxShr(channelName)
        m_ConcBoxStress = New wBDRS_CANCSAS606_CBoxStr(channelName)
        m_ConcBox2Flexure = New wBDRS_CANCSAS606_CBox2Flex(channelName)
        m_ConcBox2Shear = New wBDRS_CANCSAS606_CBox2Shr(channelName)
        m_ConcBox2Stress = New wBDRS_CANCSAS606_CBox2Str(channelName)
        m_PrecastCompFlexure = New wBDRS_CANCSAS606_PCCompFlex(channelName)
        m_PrecastCompShear = New wBDRS_CANCSAS606_PCCompShr(channelName)
        m_PrecastCompStress = New wBDRS_CANCSAS606_PCCompStr(channelName)
        m_SteelICompConstruct = New wBDRS_CSAS606_SICompCnstr(channelName)
        m_SteelICompConstructNonStgd = New wBDRS_CSAS606_SICompCnstNS(channelName)
        m_SteelICompService = New wBDRS_CSAS606_SICompServ(channelName)
        m_SteelICompStrength = New wBDRS_CSAS606_SICompStr(channelName)
        m_SteelUCompConstruct = New wBDRS_CANCSA_S6_06_SteelUCompConstructibility(channelName)
        m_SteelUCompConstructNonStgd = New wBDRS_CANCSA_S6_06_SteelUCompConstructibilityNonStgd(channelName)
        m_SteelUCompService = New wBDRS_CANCSA_S6_06_SteelUCompService(channelName)
        m_SteelUCompStrength = New wBDRS_CANCSA_S6_06_SteelUCompStrength(channelName)
        ' Rating children also take the shared channel name, in the same order as in the first
        ' constructor.
        m_ConcBoxFlexureRating = New wBDRS_CANCSAS606_CBoxFlexRating(channelName)
        m_ConcBoxShearRating = New wBDRS_CANCSAS606_CBoxShrRating(channelName)
        m_ConcBox2FlexureRating = New wBDRS_CANCSAS606_CBox2FlexRating(channelName)
        m_ConcBox2ShearRating = New wBDRS_CANCSAS606_CBox2ShrRating(channelName)
        m_PrecastCompFlexureRating = New wBDRS_CANCSAS606_PCCompFlexRating(channelName)
        m_PrecastCompShearRating = New wBDRS_CANCSAS606_PCCompShrRating(channelName)
        m_SteelICompServiceRating = New wBDRS_CSAS606_SICompServRating(channelName)
        m_SteelICompStrengthRating = New wBDRS_CSAS606_SICompStrRating(channelName)
        m_SteelUCompServiceRating = New wBDRS_CANCSA_S6_06_SteelUCompServiceRating(channelName)
        m_SteelUCompStrengthRating = New wBDRS_CANCSA_S6_06_SteelUCompStrengthRating(channelName)
    End Sub

    ''' <summary>
    ''' The field is typed as the concrete wrapper, while the property below returns it as the
    ''' interface type. Callers see only the interface.
    ''' </summary>
    Private m_ConcBoxFlexure As wBDRS_CANCSAS606_CBoxFlex
    ''' <summary>
    ''' The property is Private but implements an interface member, so in VB it can be reached only
    ''' through a cBDRS_CAN_CSA_S6_06 reference, not through the class itself. The same holds for
    ''' every property and function here.
    ''' </summary>
    Private ReadOnly Property ConcBoxFlexure As cBDRS_CANCSAS606_CBoxFlex Implements cBDRS_CAN_CSA_S6_06.ConcBoxFlexure
        Get
            Return m_ConcBoxFlexure
        End Get
    End Property

    Private m_ConcBoxShear As wBDRS_CANCSAS606_CBoxShr
    Private ReadOnly Property ConcBoxShear As cBDRS_CANCSAS606_CBoxShr Implements cBDRS_CAN_CSA_S6_06.ConcBoxShear
        Get
            Return m_ConcBoxShear
        End Get
    End Property

    Private m_ConcBoxStress As wBDRS_CANCSAS606_CBoxStr
    Private ReadOnly Property ConcBoxStress As cBDRS_CANCSAS606_CBoxStr Implements cBDRS_CAN_CSA_S6_06.ConcBoxStress
        Get
            Return m_ConcBoxStress
        End Get
    End Property

    Private m_ConcBox2Flexure As wBDRS_CANCSAS606_CBox2Flex
    Private ReadOnly Property ConcBox2Flexure As cBDRS_CANCSAS606_CBox2Flex Implements cBDRS_CAN_CSA_S6_06.ConcBox2Flexure
        Get
            Return m_ConcBox2Flexure
        End Get
    End Property

    Private m_ConcBox2Shear As wBDRS_CANCSAS606_CBox2Shr
    Private ReadOnly Property ConcBox2Shear As cBDRS_CANCSAS606_CBox2Shr Implements cBDRS_CAN_CSA_S6_06.ConcBox2Shear
        Get
            Return m_ConcBox2Shear
        End Get
    End Property

    Private m_ConcBox2Stress As wBDRS_CANCSAS606_CBox2Str
    Private ReadOnly Property ConcBox2Stress As cBDRS_CANCSAS606_CBox2Str Implements cBDRS_CAN_CSA_S6_06.ConcBox2Stress
        Get
            Return m_ConcBox2Stress
        End Get
    End Property

    ''' <summary>
    ''' CheckType is ByRef: the inner object fills it for the given RequestName, and the wrapper
    ''' hands back the inner call's integer result as it stands.
    ''' </summary>
    Private Function GetCheckType(ByVal RequestName As String, ByRef CheckType As Integer) As Integer Implements cBDRS_CAN_CSA_S6_06.GetCheckType
        ' ObjInner comes from the base class; no checking or translation is done before or after
        ' the call.
        Return ObjInner.GetCheckType(RequestName, CheckType)
    End Function

    ''' <summary>
    ''' Reads one live-load distribution value, picked by RequestName and Item, into the ByRef
    ''' Value. The integer result is the inner call's result.
    ''' </summary>
    Private Function GetLiveLoadDistrib(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CAN_CSA_S6_06.GetLiveLoadDistrib
        Return ObjInner.GetLiveLoadDistrib(RequestName, Item, Value)
    End Function

    ''' <summary>
    ''' The precast composite children follow the same field-plus-property pattern as the concrete
    ''' box ones.
    ''' </summary>
    Private m_PrecastCompFlexure As wBDRS_CANCSAS606_PCCompFlex
    Private ReadOnly Property PrecastCompFlexure As cBDRS_CANCSAS606_PCCompFlex Implements cBDRS_CAN_CSA_S6_06.PrecastCompFlexure
        Get
            Return m_PrecastCompFlexure
        End Get
    End Property

    Private m_PrecastCompShear As wBDRS_CANCSAS606_PCCompShr
    Private ReadOnly Property PrecastCompShear As cBDRS_CANCSAS606_PCCompShr Implements cBDRS_CAN_CSA_S6_06.PrecastCompShear
        Get
            Return m_PrecastCompShear
        End Get
    End Property

    Private m_PrecastCompStress As wBDRS_CANCSAS606_PCCompStr
    Private ReadOnly Property PrecastCompStress As cBDRS_CANCSAS606_PCCompStr Implements cBDRS_CAN_CSA_S6_06.PrecastCompStress
        Get
            Return m_PrecastCompStress
        End Get
    End Property

    ''' <summary>
    ''' Counterpart of GetCheckType, with CheckType passed ByVal. Whatever value is allowed, and
    ''' what the integer result means, is left entirely to the inner object.
    ''' </summary>
    Private Function SetCheckType(ByVal RequestName As String, ByVal CheckType As Integer) As Integer Implements cBDRS_CAN_CSA_S6_06.SetCheckType
        Return ObjInner.SetCheckType(RequestName, CheckType)
    End Function

    ''' <summary>
    ''' Writes one live-load distribution value for RequestName and Item. Item and Value go to the
    ''' inner object unchecked, so any range check happens there.
    ''' </summary>
    Private Function SetLiveLoadDistrib(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CAN_CSA_S6_06.SetLiveLoadDistrib
        Return ObjInner.SetLiveLoadDistrib(RequestName, Item, Value)
    End Function

    Private m_SteelICompConstruct As wBDRS_CSAS606_SICompCnstr
    Private ReadOnly Property SteelICompConstruct As cBDRS_CSAS606_SICompCnstr Implements cBDRS_CAN_CSA_S6_06.SteelICompConstruct
        Get
            Return m_SteelICompConstruct
        End Get
    End Property

    ''' <summary>
    ''' Kept in its own field beside SteelICompConstruct, with its own wrapper type, so the two can
    ''' be changed independently.
    ''' </summary>
    Private m_SteelICompConstructNonStgd As wBDRS_CSAS606_SICompCnstNS
    Private ReadOnly Property SteelICompConstructNonStgd As cBDRS_CSAS606_SICompCnstNS Implements cBDRS_CAN_CSA_S6_06.SteelICompConstructNonStgd
        Get
            Return m_SteelICompConstructNonStgd
        End Get
    End Property

    Private m_SteelICompService As wBDRS_CSAS606_SICompServ
    Private ReadOnly Property SteelICompService As cBDRS_CSAS606_SICompServ Implements cBDRS_CAN_CSA_S6_06.SteelICompService
        Get
            Return m_SteelICompService
        End Get
    End Property

    Private m_SteelICompStrength As wBDRS_CSAS606_SICompStr
    Private ReadOnly Property SteelICompStrength As cBDRS_CSAS606_SICompStr Implements cBDRS_CAN_CSA_S6_06.SteelICompStrength
        Get
            Return m_SteelICompStrength
        End Get
    End Property

    Private m_SteelUCompConstruct As wBDRS_CANCSA_S6_06_SteelUCompConstructibility
    Private ReadOnly Property SteelUCompConstruct As cBDRS_CANCSA_S6_06_SteelUCompConstructibility Implements cBDRS_CAN_CSA_S6_06.SteelUCompConstruct
        Get
            Return m_SteelUCompConstruct
        End Get
    End Property

    Private m_SteelUCompConstructNonStgd As wBDRS_CANCSA_S6_06_SteelUCompConstructibilityNonStgd
    Private ReadOnly Property SteelUCompConstructNonStgd As cBDRS_CANCSA_S6_06_SteelUCompConstructibilityNonStgd Implements cBDRS_CAN_CSA_S6_06.SteelUCompConstructNonStgd
        Get
            Return m_SteelUCompConstructNonStgd
        End Get
    End Property

    Private m_SteelUCompService As wBDRS_CANCSA_S6_06_SteelUCompService
    Private ReadOnly Property SteelUCompService As cBDRS_CANCSA_S6_06_SteelUCompService Implements cBDRS_CAN_CSA_S6_06.SteelUCompService
        Get
            Return m_SteelUCompService
        End Get
    End Property

    Private m_SteelUCompStrength As wBDRS_CANCSA_S6_06_SteelUCompStrength
    Private ReadOnly Property SteelUCompStrength As cBDRS_CANCSA_S6_06_SteelUCompStrength Implements cBDRS_CAN_CSA_S6_06.SteelUCompStrength
        Get
            Return m_SteelUCompStrength
        End Get
    End Property

    ''' <summary>
    ''' The rating properties start here. They are reached the same way as the check properties and
    ''' are likewise fixed once construction ends.
    ''' </summary>
    Private m_ConcBoxFlexureRating As wBDRS_CANCSAS606_CBoxFlexRating
    Private ReadOnly Property ConcBoxFlexureRating As cBDRS_CANCSAS606_CBoxFlexRating Implements cBDRS_CAN_CSA_S6_06.ConcBoxFlexureRating
        Get
            Return m_ConcBoxFlexureRating
        End Get
    End Property

    Private m_ConcBoxShearRating As wBDRS_CANCSAS606_CBoxShrRating
    Private ReadOnly Property ConcBoxShearRating As cBDRS_CANCSAS606_CBoxShrRating Implements cBDRS_CAN_CSA_S6_06.ConcBoxShearRating
        Get
            Return m_ConcBoxShearRating
        End Get
    End Property

    Private m_ConcBox2FlexureRating As wBDRS_CANCSAS606_CBox2FlexRating
    Private ReadOnly Property ConcBox2FlexureRating As cBDRS_CANCSAS606_CBox2FlexRating Implements cBDRS_CAN_CSA_S6_06.ConcBox2FlexureRating
        Get
            Return m_ConcBox2FlexureRating
        End Get
    End Property

    Private m_ConcBox2ShearRating As wBDRS_CANCSAS606_CBox2ShrRating
    Private ReadOnly Property ConcBox2ShearRating As cBDRS_CANCSAS606_CBox2ShrRating Implements cBDRS_CAN_CSA_S6_06.ConcBox2ShearRating
        Get
            Return m_ConcBox2ShearRating
        End Get
    End Property

    Private m_PrecastCompFlexureRating As wBDRS_CANCSAS606_PCCompFlexRating
    Private ReadOnly Property PrecastCompFlexureRating As cBDRS_CANCSAS606_PCCompFlexRating Implements cBDRS_CAN_CSA_S6_06.PrecastCompFlexureRating
        Get
            Return m_PrecastCompFlexureRating
        End Get
    End Property

    Private m_PrecastCompShearRating As wBDRS_CANCSAS606_PCCompShrRating
    Private ReadOnly Property PrecastCompShearRating As cBDRS_CANCSAS606_PCCompShrRating Implements cBDRS_CAN_CSA_S6_06.PrecastCompShearRating
        Get
            Return m_PrecastCompShearRating
        End Get
    End Property

    Private m_SteelICompServiceRating As wBDRS_CSAS606_SICompServRating
    Private ReadOnly Property SteelICompServiceRating As cBDRS_CSAS606_SICompServRating Implements cBDRS_CAN_CSA_S6_06.SteelICompServiceRating
        Get
            Return m_SteelICompServiceRating
        End Get
    End Property

    Private m_SteelICompStrengthRating As wBDRS_CSAS606_SICompStrRating
    Private ReadOnly Property SteelICompStrengthRating As cBDRS_CSAS606_SICompStrRating Implements cBDRS_CAN_CSA_S6_06.SteelICompStrengthRating
        Get
            Return m_SteelICompStrengthRating
        End Get
    End Property

    Private m_SteelUCompServiceRating As wBDRS_CANCSA_S6_06_SteelUCompServiceRating
    Private ReadOnly Property SteelUCompServiceRating As cBDRS_CANCSA_S6_06_SteelUCompServiceRating Implements cBDRS_CAN_CSA_S6_06.SteelUCompServiceRating
        Get
            Return m_SteelUCompServiceRating
        End Get
    End Property

    ''' <summary>
    ''' Last child field. Like the others it is assigned only in the constructors, so the getter
    ''' never builds or replaces it.
    ''' </summary>
    Private m_SteelUCompStrengthRating As wBDRS_CANCSA_S6_06_SteelUCompStrengthRating
    Private ReadOnly Property SteelUCompStrengthRating As cBDRS_CANCSA_S6_06_SteelUCompStrengthRating Implements cBDRS_CAN_CSA_S6_06.SteelUCompStrengthRating
        Get
            Return m_SteelUCompStrengthRating
        End Get
    End Property

End Class

''' <summary>
''' Wraps an inner object that exposes the cBDRS_IRC2011 interface, and presents the same interface
''' to callers. It can be built from an existing inner object or from a channel name, and both paths
''' pass their argument to the cWrapper base first. Each constructor then builds one child wrapper
''' per sub-object property and stores it in a field, and the matching interface property returns
''' that cached wrapper. The check-type and live-load-distribution methods hold no state here and
''' forward straight to ObjInner. Adding a sub-object therefore means adding a field, a line in each
''' constructor and a property, all kept in step.
''' </summary>
Friend Class wBDRS_IRC2011
    Inherits cWrapper(Of cBDRS_IRC2011)
    Implements cBDRS_IRC2011

    ''' <summary>
    ''' VB requires the base call to come first, so whatever cWrapper keeps from objInner exists
    ''' before the SafeProp calls below run. Each following line reads one sub-object property of
    ''' the inner object through SafeProp and hands the result to a new child wrapper of the
    ''' matching kind.
    ''' </summary>
    Public Sub New(objInner As Object)
        MyBase.New(objInner)
        ' The lambda picks which property of the inner interface to read, and the type argument
        ' fixes the interface type SafeProp returns. That value becomes the inner object of the
        ' child wrapper, so calls on the child reach the inner object's own ConcBoxFlexure.
        m_ConcBoxFlexure = New wBDRS_IRC2011_CBoxFlex(SafeProp(Of cBDRS_IRC2011_CBoxFlex)(Function(t) t.ConcBoxFlexure))
        m_ConcBoxShear = New wBDRS_IRC2011_CBoxShr(SafeProp(Of cBDRS_IRC2011_CBoxShr)(Function(t) t.ConcBoxShear))
        m_ConcBoxStress = New wBDRS_IRC2011_CBoxStr(SafeProp(Of cBDRS_IRC2011_CBoxStr)(Function(t) t.ConcBoxStress))
        m_ConcBox2Flexure = New wBDRS_IRC2011_CBox2Flex(SafeProp(Of cBDRS_IRC2011_CBox2Flex)(Function(t) t.ConcBox2Flexure))
        m_ConcBox2Shear = New wBDRS_IRC2011_CBox2Shr(SafeProp(Of cBDRS_IRC2011_CBox2Shr)(Function(t) t.ConcBox2Shear))
        m_ConcBox2Stress = New wBDRS_IRC2011_CBox2Str(SafeProp(Of cBDRS_IRC2011_CBox2Str)(Function(t) t.ConcBox2Stress))
        m_PrecastCompFlexure = New wBDRS_IRC2011_PCCompFlex(SafeProp(Of cBDRS_IRC2011_PCCompFlex)(Function(t) t.PrecastCompFlexure))
        m_PrecastCompShear = New wBDRS_IRC2011_PCCompShr(SafeProp(Of cBDRS_IRC2011_PCCompShr)(Function(t) t.PrecastCompShear))
        m_PrecastCompStress = New wBDRS_IRC2011_PCCompStr(SafeProp(Of cBDRS_IRC2011_PCCompStr)(Function(t) t.PrecastCompStress))
        ' The steel I-girder and U-girder children use the IRC2010 wrapper and interface types,
        ' even inside this IRC2011 wrapper. This matches the types the cBDRS_IRC2011 properties
        ' declare, so renaming them here alone would not compile.
        m_SteelICompConstruct = New wBDRS_IRC2010_SteelICompConstructibility(SafeProp(Of cBDRS_IRC2010_SteelICompConstructibility)(Function(t) t.SteelICompConstruct))
        m_SteelICompConstructNonStgd = New wBDRS_IRC2010_SteelICompConstructibilityNonStgd(SafeProp(Of cBDRS_IRC2010_SteelICompConstructibilityNonStgd)(Function(t) t.SteelICompConstructNonStgd))
        m_SteelICompRebar = New wBDRS_IRC2010_SteelICompRebar(SafeProp(Of cBDRS_IRC2010_SteelICompRebar)(Function(t) t.SteelICompRebar))
        m_SteelICompService = New wBDRS_IRC2010_SteelICompService(SafeProp(Of cBDRS_IRC2010_SteelICompService)(Function(t) t.SteelICompService))
        m_SteelICompStrength = New wBDRS_IRC2010_SteelICompStrength(SafeProp(Of cBDRS_IRC2010_SteelICompStrength)(Function(t) t.SteelICompStrength))
        m_SteelUCompConstruct = New wBDRS_IRC2010_SteelUCompConstructibility(SafeProp(Of cBDRS_IRC2010_SteelUCompConstructibility)(Function(t) t.SteelUCompConstruct))
        m_SteelUCompConstructNonStgd = New wBDRS_IRC2010_SteelUCompConstructibilityNonStgd(SafeProp(Of cBDRS_IRC2010_SteelUCompConstructibilityNonStgd)(Function(t) t.SteelUCompConstructNonStgd))
        m_SteelUCompRebar = New wBDRS_IRC2010_SteelUCompRebar(SafeProp(Of cBDRS_IRC2010_SteelUCompRebar)(Function(t) t.SteelUCompRebar))
        m_SteelUCompService = New wBDRS_IRC2010_SteelUCompService(SafeProp(Of cBDRS_IRC2010_SteelUCompService)(Function(t) t.SteelUCompService))
        m_SteelUCompStrength = New wBDRS_IRC2010_SteelUCompStrength(SafeProp(Of cBDRS_IRC2010_SteelUCompStrength)(Function(t) t.SteelUCompStrength))
        ' The slab and T-beam groups follow the same pattern as the box and precast groups above:
        ' flexure, shear and stress, each read from the inner object's like-named property.
        m_ConcSlabFlexure = New wBDRS_IRC2011_ConcSlabFlex(SafeProp(Of cBDRS_IRC2011_ConcSlabFlex)(Function(t) t.ConcSlabFlexure))
        m_ConcSlabShear = New wBDRS_IRC2011_ConcSlabShr(SafeProp(Of cBDRS_IRC2011_ConcSlabShr)(Function(t) t.ConcSlabShear))
        m_ConcSlabStress = New wBDRS_IRC2011_ConcSlabStr(SafeProp(Of cBDRS_IRC2011_ConcSlabStr)(Function(t) t.ConcSlabStress))
        m_ConcTBeamFlexure = New wBDRS_IRC2011_ConcTBeamFlex(SafeProp(Of cBDRS_IRC2011_ConcTBeamFlex)(Function(t) t.ConcTBeamFlexure))
        m_ConcTBeamShear = New wBDRS_IRC2011_ConcTBeamShr(SafeProp(Of cBDRS_IRC2011_ConcTBeamShr)(Function(t) t.ConcTBeamShear))
        m_ConcTBeamStress = New wBDRS_IRC2011_ConcTBeamStr(SafeProp(Of cBDRS_IRC2011_ConcTBeamStr)(Function(t) t.ConcTBeamStress))
    End Sub
    ''' <summary>
    ''' No inner object is read here. The same channel name goes to the base and to every child
    ''' wrapper, so the parent and all twenty-five children are created against one channel name.
    ''' </summary>
    Public Sub New(channelName As String)
        MyBase.New(channelName)
        ' The children are built from the channel name in the same order and with the same wrapper
        ' types as in the other constructor, so either way each field ends up holding a wrapper of
        ' the same kind.
        m_ConcBoxFlexure = New wBDRS_IRC2011_CBoxFlex(channelName)
        m_ConcBoxShear = New wBDRS_IRC2011_CBoxShr(channelName)
        m_ConcBoxStress = New wBDRS_IRC2011_CBoxStr(channelName)
        m_ConcBox2Flexure = New wBDRS_IRC2011_CBox2Flex(channelName)
        m_ConcBox2Shear = New wBDRS_IRC2011_CBox2Shr(channelName)
        m_ConcBox2Stress = New wBDRS_IRC2011_CBox2Str(channelName)
        m_PrecastCompFlexure = New wBDRS_IRC2011_PCCompFlex(channelName)
        m_PrecastCompShear = New wBDRS_IRC2011_PCCompShr(channelName)
        m_PrecastCompStress = New wBDRS_IRC2011_PCCompStr(channelName)
        m_SteelICompConstruct = New wBDRS_IRC2010_SteelICompConstructibility(channelName)
        m_SteelICompConstructNonStgd = New wBDRS_IRC2010_SteelICompConstructibilityNonStgd(channelName)
        m_SteelICompRebar = New wBDRS_IRC2010_SteelICompRebar(channelName)
        m_SteelICompService = New wBDRS_IRC2010_SteelICompService(channelName)
        m_SteelICompStrength = New wBDRS_IRC2010_SteelICompStrength(channelName)
        m_SteelUCompConstruct = New wBDRS_IRC2010_SteelUCompConstructibility(channelName)
        m_SteelUCompConstructNonStgd = New wBDRS_IRC2010_SteelUCompConstructibilityNonStgd(channelName)
        m_SteelUCompRebar = New wBDRS_IRC2010_SteelUCompRebar(channelName)
        m_SteelUCompService = New wBDRS_IRC2010_SteelUCompService(channelName)
        m_SteelUCompStrength = New wBDRS_IRC2010_SteelUCompStrength(channelName)
        m_ConcSlabFlexure = New wBDRS_IRC2011_ConcSlabFlex(channelName)
        m_ConcSlabShear = New wBDRS_IRC2011_ConcSlabShr(channelName)
        m_ConcSlabStress = New wBDRS_IRC2011_ConcSlabStr(channelName)
        m_ConcTBeamFlexure = New wBDRS_IRC2011_ConcTBeamFlex(channelName)
        m_ConcTBeamShear = New wBDRS_IRC2011_ConcTBeamShr(channelName)
        m_ConcTBeamStress = New wBDRS_IRC2011_ConcTBeamStr(channelName)
    End Sub
    ''' <summary>
    ''' Fields are typed as the concrete wrapper classes so the constructors can call those classes'
    ''' own constructors. The getters below return them as interface types, which relies on each
    ''' wrapper implementing the interface its property declares.
    ''' </summary>
    Private m_ConcBoxFlexure As wBDRS_IRC2011_CBoxFlex
    Private m_ConcBoxShear As wBDRS_IRC2011_CBoxShr
    Private m_ConcBoxStress As wBDRS_IRC2011_CBoxStr
    Private m_ConcBox2Flexure As wBDRS_IRC2011_CBox2Flex
    Private m_ConcBox2Shear As wBDRS_IRC2011_CBox2Shr
    Private m_ConcBox2Stress As wBDRS_IRC2011_CBox2Str
    Private m_PrecastCompFlexure As wBDRS_IRC2011_PCCompFlex
    Private m_PrecastCompShear As wBDRS_IRC2011_PCCompShr
    Private m_PrecastCompStress As wBDRS_IRC2011_PCCompStr
    ''' <summary>
    ''' The five I-girder fields and the five U-girder fields below mirror each other:
    ''' constructibility, the NonStgd constructibility variant, rebar, service and strength.
    ''' </summary>
    Private m_SteelICompConstruct As wBDRS_IRC2010_SteelICompConstructibility
    Private m_SteelICompConstructNonStgd As wBDRS_IRC2010_SteelICompConstructibilityNonStgd
    Private m_SteelICompRebar As wBDRS_IRC2010_SteelICompRebar
    Private m_SteelICompService As wBDRS_IRC2010_SteelICompService
    Private m_SteelICompStrength As wBDRS_IRC2010_SteelICompStrength
    Private m_SteelUCompConstruct As wBDRS_IRC2010_SteelUCompConstructibility
    Private m_SteelUCompConstructNonStgd As wBDRS_IRC2010_SteelUCompConstructibilityNonStgd
    Private m_SteelUCompRebar As wBDRS_IRC2010_SteelUCompRebar
    Private m_SteelUCompService As wBDRS_IRC2010_SteelUCompService
    Private m_SteelUCompStrength As wBDRS_IRC2010_SteelUCompStrength
    Private m_ConcSlabFlexure As wBDRS_IRC2011_ConcSlabFlex
    Private m_ConcSlabShear As wBDRS_IRC2011_ConcSlabShr
    Private m_ConcSlabStress As wBDRS_IRC2011_ConcSlabStr
    Private m_ConcTBeamFlexure As wBDRS_IRC2011_ConcTBeamFlex
    Private m_ConcTBeamShear As wBDRS_IRC2011_ConcTBeamShr
    Private m_ConcTBeamStress As wBDRS_IRC2011_ConcTBeamStr

    ''' <summary>
    ''' The property is Private but Implements the interface member, so callers reach it only
    ''' through a cBDRS_IRC2011 reference. It returns the wrapper cached at construction and does
    ''' not call the inner object, so repeated reads give back the same child instance.
    ''' </summary>
    Private ReadOnly Property _cBDRS_IRC2011_ConcBoxFlexure As cBDRS_IRC2011_CBoxFlex Implements cBDRS_IRC2011.ConcBoxFlexure
        Get
            Return m_ConcBoxFlexure
        End Get
    End Property

    Private ReadOnly Property _cBDRS_IRC2011_ConcBoxShear As cBDRS_IRC2011_CBoxShr Implements cBDRS_IRC2011.ConcBoxShear
        Get
            Return m_ConcBoxShear
        End Get
    End Property

    Private ReadOnly Property _cBDRS_IRC2011_ConcBoxStress As cBDRS_IRC2011_CBoxStr Implements cBDRS_IRC2011.ConcBoxStress
        Get
            Return m_ConcBoxStress
        End Get
    End Property

    Private ReadOnly Property _cBDRS_IRC2011_ConcBox2Flexure As cBDRS_IRC2011_CBox2Flex Implements cBDRS_IRC2011.ConcBox2Flexure
        Get
            Return m_ConcBox2Flexure
        End Get
    End Property

    Private ReadOnly Property _cBDRS_IRC2011_ConcBox2Shear As cBDRS_IRC2011_CBox2Shr Implements cBDRS_IRC2011.ConcBox2Shear
        Get
            Return m_ConcBox2Shear
        End Get
    End Property

    Private ReadOnly Property _cBDRS_IRC2011_ConcBox2Stress As cBDRS_IRC2011_CBox2Str Implements cBDRS_IRC2011.ConcBox2Stress
        Get
            Return m_ConcBox2Stress
        End Get
    End Property

    ''' <summary>
    ''' ObjInner is reached through the base class. The RequestName and the ByRef CheckType are
    ''' passed straight through, so CheckType receives whatever the inner call writes. The Integer
    ''' the inner call returns comes back to the caller unchanged.
    ''' </summary>
    Private Function _cBDRS_IRC2011_GetCheckType(RequestName As String, ByRef CheckType As Integer) As Integer Implements cBDRS_IRC2011.GetCheckType
        Return ObjInner.GetCheckType(RequestName, CheckType)
    End Function

    ''' <summary>
    ''' Item chooses which distribution value is read, and Value is filled ByRef by the inner call.
    ''' Neither Item nor RequestName is range-checked here, so any rejection comes only from the
    ''' inner object's return code.
    ''' </summary>
    Private Function _cBDRS_IRC2011_GetLiveLoadDistrib(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_IRC2011.GetLiveLoadDistrib
        Return ObjInner.GetLiveLoadDistrib(RequestName, Item, Value)
    End Function

    ''' <summary>
    ''' The precast composite properties return their cached wrappers in the same way as the box
    ''' properties, without touching the inner object.
    ''' </summary>
    Private ReadOnly Property _cBDRS_IRC2011_PrecastCompFlexure As cBDRS_IRC2011_PCCompFlex Implements cBDRS_IRC2011.PrecastCompFlexure
        Get
            Return m_PrecastCompFlexure
        End Get
    End Property

    Private ReadOnly Property _cBDRS_IRC2011_PrecastCompShear As cBDRS_IRC2011_PCCompShr Implements cBDRS_IRC2011.PrecastCompShear
        Get
            Return m_PrecastCompShear
        End Get
    End Property

    Private ReadOnly Property _cBDRS_IRC2011_PrecastCompStress As cBDRS_IRC2011_PCCompStr Implements cBDRS_IRC2011.PrecastCompStress
        Get
            Return m_PrecastCompStress
        End Get
    End Property

    ''' <summary>
    ''' This is the counterpart of GetCheckType. CheckType is passed by value to the inner object,
    ''' and its Integer result is returned as is, with nothing stored in this wrapper.
    ''' </summary>
    Private Function _cBDRS_IRC2011_SetCheckType(RequestName As String, CheckType As Integer) As Integer Implements cBDRS_IRC2011.SetCheckType
        Return ObjInner.SetCheckType(RequestName, CheckType)
    End Function

    ''' <summary>
    ''' This is the counterpart of GetLiveLoadDistrib. The same RequestName and Item pair addresses
    ''' the value that is written, and the inner call's return code is passed back unchanged.
    ''' </summary>
    Private Function _cBDRS_IRC2011_SetLiveLoadDistrib(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_IRC2011.SetLiveLoadDistrib
        Return ObjInner.SetLiveLoadDistrib(RequestName, Item, Value)
    End Function

    ''' <summary>
    ''' The steel properties declare IRC2010 interface types, so each returns an IRC2010 wrapper
    ''' field through the IRC2011 interface.
    ''' </summary>
    Private ReadOnly Property _cBDRS_IRC2011_SteelICompConstruct As cBDRS_IRC2010_SteelICompConstructibility Implements cBDRS_IRC2011.SteelICompConstruct
        Get
            Return m_SteelICompConstruct
        End Get
    End Property

    Private ReadOnly Property _cBDRS_IRC2011_SteelICompConstructNonStgd As cBDRS_IRC2010_SteelICompConstructibilityNonStgd Implements cBDRS_IRC2011.SteelICompConstructNonStgd
        Get
            Return m_SteelICompConstructNonStgd
        End Get
    End Property

    Private ReadOnly Property _cBDRS_IRC2011_SteelICompRebar As cBDRS_IRC2010_SteelICompRebar Implements cBDRS_IRC2011.SteelICompRebar
        Get
            Return m_SteelICompRebar
        End Get
    End Property

    Private ReadOnly Property _cBDRS_IRC2011_SteelICompService As cBDRS_IRC2010_SteelICompService Implements cBDRS_IRC2011.SteelICompService
        Get
            Return m_SteelICompService
        End Get
    End Property

    Private ReadOnly Property _cBDRS_IRC2011_SteelICompStrength As cBDRS_IRC2010_SteelICompStrength Implements cBDRS_IRC2011.SteelICompStrength
        Get
            Return m_SteelICompStrength
        End Get
    End Property

    Private ReadOnly Property _cBDRS_IRC2011_SteelUCompConstruct As cBDRS_IRC2010_SteelUCompConstructibility Implements cBDRS_IRC2011.SteelUCompConstruct
        Get
            Return m_SteelUCompConstruct
        End Get
    End Property

    Private ReadOnly Property _cBDRS_IRC2011_SteelUCompConstructNonStgd As cBDRS_IRC2010_SteelUCompConstructibilityNonStgd Implements cBDRS_IRC2011.SteelUCompConstructNonStgd
        Get
            Return m_SteelUCompConstructNonStgd
        End Get
    End Property

    Private ReadOnly Property _cBDRS_IRC2011_SteelUCompRebar As cBDRS_IRC2010_SteelUCompRebar Implements cBDRS_IRC2011.SteelUCompRebar
        Get
            Return m_SteelUCompRebar
        End Get
    End Property

    Private ReadOnly Property _cBDRS_IRC2011_SteelUCompService As cBDRS_IRC2010_SteelUCompService Implements cBDRS_IRC2011.SteelUCompService
        Get
            Return m_SteelUCompService
        End Get
    End Property

    Private ReadOnly Property _cBDRS_IRC2011_SteelUCompStrength As cBDRS_IRC2010_SteelUCompStrength Implements cBDRS_IRC2011.SteelUCompStrength
        Get
            Return m_SteelUCompStrength
        End Get
    End Property

    ''' <summary>
    ''' The slab properties behave like the others: each returns a field that only the constructors
    ''' set.
    ''' </summary>
    Private ReadOnly Property _cBDRS_IRC2011_ConcSlabFlexure As cBDRS_IRC2011_ConcSlabFlex Implements cBDRS_IRC2011.ConcSlabFlexure
        Get
            Return m_ConcSlabFlexure
        End Get
    End Property

    Private ReadOnly Property _cBDRS_IRC2011_ConcSlabShear As cBDRS_IRC2011_ConcSlabShr Implements cBDRS_IRC2011.ConcSlabShear
        Get
            Return m_ConcSlabShear
        End Get
    End Property

    Private ReadOnly Property _cBDRS_IRC2011_ConcSlabStress As cBDRS_IRC2011_ConcSlabStr Implements cBDRS_IRC2011.ConcSlabStress
        Get
            Return m_ConcSlabStress
        End Get
    End Property

    ''' <summary>
    ''' The T-beam properties close out the set in the same way as the slab group, each returning
    ''' the wrapper made for it at construction.
    ''' </summary>
    Private ReadOnly Property _cBDRS_IRC2011_ConcTBeamFlexure As cBDRS_IRC2011_ConcTBeamFlex Implements cBDRS_IRC2011.ConcTBeamFlexure
        Get
            Return m_ConcTBeamFlexure
        End Get
    End Property

    Private ReadOnly Property _cBDRS_IRC2011_ConcTBeamShear As cBDRS_IRC2011_ConcTBeamShr Implements cBDRS_IRC2011.ConcTBeamShear
        Get
            Return m_ConcTBeamShear
        End Get
    End Property

    ''' <summary>
    ''' A sub-object property added to cBDRS_IRC2011 needs a property like this one, plus a field
    ''' and a line in each constructor. Otherwise the class will not compile, or its field stays
    ''' Nothing.
    ''' </summary>
    Private ReadOnly Property _cBDRS_IRC2011_ConcTBeamStress As cBDRS_IRC2011_ConcTBeamStr Implements cBDRS_IRC2011.ConcTBeamStress
        Get
            Return m_ConcTBeamStress
        End Get
    End Property
End Class

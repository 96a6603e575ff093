''' <summary>
''' Wraps an object that implements cBDRS_AASHTO_LRFD_2007 and exposes that same interface again.
''' The four check-type and live-load-distribution calls are passed to ObjInner. Every child-object
''' property is answered with a wrapper of its own. Either constructor builds the whole set of child
''' wrappers at once: one reads each child from the inner object through SafeProp and wraps it, and
''' the other hands a single channel name to the base and to every child. The fields are assigned
''' only in those constructors, so a getter returns the same instance on every read and never goes
''' back to the inner object.
''' </summary>
Friend Class wBDRS_AASHTO_LRFD_2007
    Inherits cWrapper(Of cBDRS_AASHTO_LRFD_2007)
    Implements cBDRS_AASHTO_LRFD_2007


    ''' <summary>
    ''' Box-section child wrappers. Like every m_ field here, each is filled once by whichever
    ''' constructor runs and is never reassigned, so the matching getter always hands out that one
    ''' object.
    ''' </summary>
    Private m_ConcBoxFlexure As wBDRS_AA_L_07_CBoxFlex
    Private m_ConcBoxFlexureRating As wBDRS_AA_L_07_CBoxFlexRt
    Private m_ConcBoxMinBarRating As wBDRS_AA_L_07_CBoxMinBarRt
    Private m_ConcBoxPrincipal As wBDRS_AA_L_07_CBoxPrin
    Private m_ConcBoxShear As wBDRS_AA_L_07_CBoxShear
    Private m_ConcBoxShearRating As wBDRS_AA_L_07_CBoxShearRt
    Private m_ConcBoxStress As wBDRS_AA_L_07_CBoxStress
    Private m_ConcBoxTendon As wBDRS_AA_L_07_CBoxTendon
    ''' <summary>
    ''' The second box-section family mirrors the first, except that it has no Principal or Tendon
    ''' child. Its wrappers are built alongside the first family in both constructors.
    ''' </summary>
    Private m_ConcBox2Flexure As wBDRS_AA_L_07_CBox2Flex
    Private m_ConcBox2FlexureRating As wBDRS_AA_L_07_CBox2FlexRt
    Private m_ConcBox2MinBarRating As wBDRS_AA_L_07_CBox2MinBarRt
    Private m_ConcBox2Shear As wBDRS_AA_L_07_CBox2Shear
    Private m_ConcBox2ShearRating As wBDRS_AA_L_07_CBox2ShearRt
    Private m_ConcBox2Stress As wBDRS_AA_L_07_CBox2Stress
    ''' <summary>
    ''' The T-beam fields are declared in a different order from the one the constructors use to
    ''' assign them. That has no effect, because each assignment stands alone and reads no other
    ''' field.
    ''' </summary>
    Private m_ConcTBeamFlexure As wBDRS_AA_L_07_CTBeamFlex
    Private m_ConcTBeamShear As wBDRS_AA_L_07_CTBeamShear
    Private m_ConcTBeamStress As wBDRS_AA_L_07_CTBeamStress
    Private m_ConcTBeamFlexureRating As wBDRS_AA_L_07_CTBeamFlexRt
    Private m_ConcTBeamMinBarRating As wBDRS_AA_L_07_CTBeamMinBarRt
    Private m_ConcTBeamShearRating As wBDRS_AA_L_07_CTBeamShearRt
    Private m_ConcTBeamServiceRating As wBDRS_AA_L_07_CTBeamServiceRt
    ''' <summary>
    ''' Passes the request straight to the inner object and returns its integer status unchanged.
    ''' CheckType is ByRef at both levels, so the value the inner call writes reaches the caller. An
    ''' empty or unknown RequestName is not checked here; whatever the inner object does with it is
    ''' what the caller sees.
    ''' </summary>
    Private Function GetCheckType(RequestName As String, ByRef CheckType As Integer) As Integer Implements cBDRS_AASHTO_LRFD_2007.GetCheckType
        Return ObjInner.GetCheckType(RequestName, CheckType)
    End Function
    ''' <summary>
    ''' Forwards RequestName and Item untouched, with no range check on Item in this wrapper. Value
    ''' is ByRef through the whole chain, so the caller receives what the inner object stores in it,
    ''' along with the inner status code.
    ''' </summary>
    Private Function GetLiveLoadDistrib(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AASHTO_LRFD_2007.GetLiveLoadDistrib
        Return ObjInner.GetLiveLoadDistrib(RequestName, Item, Value)
    End Function

    ''' <summary>
    ''' The wrapper keeps no copy of the check type. A later GetCheckType therefore reads back
    ''' whatever the inner object now holds, and the status returned here is the inner call's result
    ''' unchanged.
    ''' </summary>
    Private Function SetCheckType(RequestName As String, CheckType As Integer) As Integer Implements cBDRS_AASHTO_LRFD_2007.SetCheckType
        Return ObjInner.SetCheckType(RequestName, CheckType)
    End Function
    ''' <summary>
    ''' Same pass-through shape as SetCheckType. Item and Value go to the inner object as given, so
    ''' any validation or failure code comes from there.
    ''' </summary>
    Private Function SetLiveLoadDistrib(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AASHTO_LRFD_2007.SetLiveLoadDistrib
        Return ObjInner.SetLiveLoadDistrib(RequestName, Item, Value)
    End Function

    ''' <summary>
    ''' Builds the wrapper around an existing inner object, then wraps each child object that the
    ''' inner object exposes, so the whole tree below this class is wrapped in one step.
    ''' </summary>
    Public Sub New(objInner As Object)
        ' Visual Basic requires the base constructor call to be the first statement, so the base
        ' is fully constructed before any SafeProp call below runs.
        MyBase.New(objInner)
        ' Each lambda takes the inner object typed as the interface and picks one child property.
        ' SafeProp performs that read, and its result is handed to the matching child wrapper. A
        ' new child needs a line like this here and a matching line in the channel constructor;
        ' otherwise its field stays Nothing for instances built by the missing path.
        m_ConcBoxFlexure = New wBDRS_AA_L_07_CBoxFlex(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.ConcBoxFlexure))
        m_ConcBoxFlexureRating = New wBDRS_AA_L_07_CBoxFlexRt(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.ConcBoxFlexureRating))
        m_ConcBoxMinBarRating = New wBDRS_AA_L_07_CBoxMinBarRt(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.ConcBoxMinBarRating))
        m_ConcBoxPrincipal = New wBDRS_AA_L_07_CBoxPrin(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.ConcBoxPrincipal))
        m_ConcBoxShear = New wBDRS_AA_L_07_CBoxShear(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.ConcBoxShear))
        m_ConcBoxShearRating = New wBDRS_AA_L_07_CBoxShearRt(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.ConcBoxShearRating))
        m_ConcBoxStress = New wBDRS_AA_L_07_CBoxStress(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.ConcBoxStress))
        m_ConcBoxTendon = New wBDRS_AA_L_07_CBoxTendon(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.ConcBoxTendon))
        m_ConcBox2Flexure = New wBDRS_AA_L_07_CBox2Flex(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.ConcBox2Flexure))
        m_ConcBox2FlexureRating = New wBDRS_AA_L_07_CBox2FlexRt(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.ConcBox2FlexureRating))
        m_ConcBox2MinBarRating = New wBDRS_AA_L_07_CBox2MinBarRt(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.ConcBox2MinBarRating))
        m_ConcBox2Shear = New wBDRS_AA_L_07_CBox2Shear(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.ConcBox2Shear))
        m_ConcBox2ShearRating = New wBDRS_AA_L_07_CBox2ShearRt(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.ConcBox2ShearRating))
        m_ConcBox2Stress = New wBDRS_AA_L_07_CBox2Stress(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.ConcBox2Stress))
        ' The precast-composite fields are declared further down the class. Visual Basic allows
        ' that, and they are still assigned here in the same pass as the others.
        m_PrecastCompFlexure = New wBDRS_AA_L_07_PCCompFlex(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.PrecastCompFlexure))
        m_PrecastCompFlexureRating = New wBDRS_AA_L_07_PCCFlexRt(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.PrecastCompFlexureRating))
        m_PrecastCompMinBarRating = New wBDRS_AA_L_07_PCCMinBarRt(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.PrecastCompMinBarRating))
        m_PrecastCompShear = New wBDRS_AA_L_07_PCCompShear(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.PrecastCompShear))
        m_PrecastCompPrincipal = New wBDRS_AA_L_07_PCCompPrincipal(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.PrecastCompPrincipal))
        m_PrecastCompShearRating = New wBDRS_AA_L_07_PCCShearRt(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.PrecastCompShearRating))
        m_PrecastCompStress = New wBDRS_AA_L_07_PCCompStress(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.PrecastCompStress))
        ' Steel I-girder children, composite and non-composite. As with every line in this block,
        ' the lambda names the interface property and the wrapper type must match that property's
        ' type.
        m_SteelICompConstruct = New wBDRS_AA_L_07_SICompConstr(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.SteelICompConstruct))
        m_SteelICompConstructNonStgd = New wBDRS_AA_L_07_SICompConstNS(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.SteelICompConstructNonStgd))
        m_SteelICompService = New wBDRS_AA_L_07_SICompServ(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.SteelICompService))
        m_SteelICompFatigue = New wBDRS_AA_L_07_SICompFatig(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.SteelICompFatigue))
        m_SteelICompServiceRating = New wBDRS_AA_L_07_SICompServRt(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.SteelICompServiceRating))
        m_SteelICompStrength = New wBDRS_AA_L_07_SICompStr(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.SteelICompStrength))
        m_SteelICompStrengthRating = New wBDRS_AA_L_07_SICompStrRt(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.SteelICompStrengthRating))
        m_SteelINonCompServiceRating = New wBDRS_AA_L_07_SINCompServRt(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.SteelINonCompServiceRating))
        m_SteelINonCompStrengthRating = New wBDRS_AA_L_07_SINCompStrRt(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.SteelINonCompStrengthRating))
        ' Steel U-girder children. Their strength and service rating wrappers are created later in
        ' the sequence, which changes nothing because no assignment depends on another.
        m_SteelUCompConstruct = New wBDRS_AA_L_07_SUCompConstr(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.SteelUCompConstruct))
        m_SteelUCompConstructNonStgd = New wBDRS_AA_L_07_SUCompConstNS(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.SteelUCompConstructNonStgd))
        m_SteelUCompService = New wBDRS_AA_L_07_SUCompServ(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.SteelUCompService))
        m_SteelUCompStrength = New wBDRS_AA_L_07_SUCompStr(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.SteelUCompStrength))
        m_SteelUCompFatigue = New wBDRS_AA_L_07_SUCompFatig(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.SteelUCompFatigue))
        ' Deck-slab children. The slab flexure result lands in a field declared with the interface
        ' type rather than the wrapper type, so the field holds the wrapper through that
        ' interface.
        m_ConcSlabStress = New wBDRS_AA_L_07_CSlabStress(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.ConcSlabStress))
        m_ConcSlabShear = New wBDRS_AA_L_07_CSlabShear(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.ConcSlabShear))
        m_ConcSlabFlexure = New wBDRS_AA_L_07_CSlabFlex(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.ConcSlabFlexure))
        m_SteelUCompStrengthRating = New wBDRS_AA_L_07_SUCompStrRt(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.SteelUCompStrengthRating))
        m_SteelUCompServiceRating = New wBDRS_AA_L_07_SUCompServRt(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.SteelUCompServiceRating))
        ' Service-rating children for the box, second box, precast and slab families are grouped
        ' here instead of beside their own families. Moving them does not alter behaviour.
        m_ConcBoxServiceRating = New wBDRS_AA_L_07_CBoxServiceRt(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.ConcBoxServiceRating))
        m_ConcBox2ServiceRating = New wBDRS_AA_L_07_CBox2ServiceRt(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.ConcBox2ServiceRating))
        m_PrecastCompServiceRating = New wBDRS_AA_L_07_PCCServiceRt(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.PrecastCompServiceRating))
        m_ConcSlabServiceRating = New wBDRS_AA_L_07_CSlabServiceRt(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.ConcSlabServiceRating))
        ' The T-beam children come last. They complete the set of properties that the getters
        ' below return.
        m_ConcTBeamStress = New wBDRS_AA_L_07_CTBeamStress(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.ConcTBeamStress))
        m_ConcTBeamShear = New wBDRS_AA_L_07_CTBeamShear(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.ConcTBeamShear))
        m_ConcTBeamFlexure = New wBDRS_AA_L_07_CTBeamFlex(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.ConcTBeamFlexure))
        m_ConcTBeamFlexureRating = New wBDRS_AA_L_07_CTBeamFlexRt(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.ConcTBeamFlexureRating))
        m_ConcTBeamMinBarRating = New wBDRS_AA_L_07_CTBeamMinBarRt(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.ConcTBeamMinBarRating))
        m_ConcTBeamShearRating = New wBDRS_AA_L_07_CTBeamShearRt(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.ConcTBeamShearRating))
        m_ConcTBeamServiceRating = New wBDRS_AA_L_07_CTBeamServiceRt(SafeProp(Function(t As cBDRS_AASHTO_LRFD_2007) t.ConcTBeamServiceRating))
    End Sub
    ''' <summary>
    ''' Builds the wrapper from a channel name instead of an inner object. No inner object is read
    ''' here, so SafeProp is not used, and every child receives the same channelName as the base,
    ''' which keeps the whole tree on one channel.
    ''' </summary>
    Public Sub New(channelName As String)
        MyBase.New(channelName)
        ' Each child is constructed from the bare channel name. The list of fields filled here
        ' must match the list in the other constructor, or one construction path leaves some
        ' getters returning Nothing.
        m_ConcBoxFlexure = New wBDRS_AA_L_07_CBoxFlex(channelName)
        m_ConcBoxFlexureRating = New wBDRS_AA_L_07_CBoxFlexRt(channelName)
        m_ConcBoxMinBarRating = New wBDRS_AA_L_07_CBoxMinBarRt(channelName)
        m_ConcBoxPrincipal = New wBDRS_AA_L_07_CBoxPrin(channelName)
        m_ConcBoxShear = New wBDRS_AA_L_07_CBoxShear(channelName)
        m_ConcBoxShearRating = New wBDRS_AA_L_07_CBoxShearRt(channelName)
        m_ConcBoxStress = New wBDRS_AA_L_07_CBoxStress(channelName)
        m_ConcBoxTendon = New wBDRS_AA_L_07_CBoxTendon(channelName)
        m_ConcBox2Flexure = New wBDRS_AA_L_07_CBox2Flex(channelName)
        m_ConcBox2FlexureRating = New wBDRS_AA_L_07_CBox2FlexRt(channelName)
        m_ConcBox2MinBarRating = New wBDRS_AA_L_07_CBox2MinBarRt(channelName)
        m_ConcBox2Shear = New wBDRS_AA_L_07_CBox2Shear(channelName)
        m_ConcBox2ShearRating = New wBDRS_AA_L_07_CBox2ShearRt(channelName)
        m_ConcBox2Stress = New wBDRS_AA_L_07_CBox2Stress(channelName)
        m_PrecastCompFlexure = New wBDRS_AA_L_07_PCCompFlex(channelName)
        m_PrecastCompFlexureRating = New wBDRS_AA_L_07_PCCFlexRt(channelName)
        m_PrecastCompMinBarRating = New wBDRS_AA_L_07_PCCMinBarRt(channelName)
        m_PrecastCompShear = New wBDRS_AA_L_07_PCCompShear(channelName)
        m_PrecastCompPrincipal = New wBDRS_AA_L_07_PCCompPrincipal(channelName)
        m_PrecastCompShearRating = New wBDRS_AA_L_07_PCCShearRt(channelName)
        m_PrecastCompStress = New wBDRS_AA_L_07_PCCompStress(channelName)
        m_SteelICompConstruct = New wBDRS_AA_L_07_SICompConstr(channelName)
        m_SteelICompConstructNonStgd = New wBDRS_AA_L_07_SICompConstNS(channelName)
        m_SteelICompService = New wBDRS_AA_L_07_SICompServ(channelName)
        m_SteelICompFatigue = New wBDRS_AA_L_07_SICompFatig(channelName)
        m_SteelICompServiceRating = New wBDRS_AA_L_07_SICompServRt(channelName)
        m_SteelICompStrength = New wBDRS_AA_L_07_SICompStr(channelName)
        m_SteelICompStrengthRating = New wBDRS_AA_L_07_SICompStrRt(channelName)
        m_SteelINonCompServiceRating = New wBDRS_AA_L_07_SINCompServRt(channelName)
        m_SteelINonCompStrengthRating = New wBDRS_AA_L_07_SINCompStrRt(channelName)
        m_SteelUCompConstruct = New wBDRS_AA_L_07_SUCompConstr(channelName)
        m_SteelUCompConstructNonStgd = New wBDRS_AA_L_07_SUCompConstNS(channelName)
        m_SteelUCompService = New wBDRS_AA_L_07_SUCompServ(channelName)
        m_SteelUCompStrength = New wBDRS_AA_L_07_SUCompStr(channelName)
        m_SteelUCompFatigue = New wBDRS_AA_L_07_SUCompFatig(channelName)
        m_ConcSlabStress = New wBDRS_AA_L_07_CSlabStress(channelName)
        m_ConcSlabShear = New wBDRS_AA_L_07_CSlabShear(channelName)
        m_ConcSlabFlexure = New wBDRS_AA_L_07_CSlabFlex(channelName)
        m_SteelUCompStrengthRating = New wBDRS_AA_L_07_SUCompStrRt(channelName)
        m_SteelUCompServiceRating = New wBDRS_AA_L_07_SUCompServRt(channelName)
        m_ConcBoxServiceRating = New wBDRS_AA_L_07_CBoxServiceRt(channelName)
        m_ConcBox2ServiceRating = New wBDRS_AA_L_07_CBox2ServiceRt(channelName)
        m_PrecastCompServiceRating = New wBDRS_AA_L_07_PCCServiceRt(channelName)
        m_ConcSlabServiceRating = New wBDRS_AA_L_07_CSlabServiceRt(channelName)
        m_ConcTBeamStress = New wBDRS_AA_L_07_CTBeamStress(channelName)
        m_ConcTBeamShear = New wBDRS_AA_L_07_CTBeamShear(channelName)
        m_ConcTBeamFlexure = New wBDRS_AA_L_07_CTBeamFlex(channelName)
        m_ConcTBeamFlexureRating = New wBDRS_AA_L_07_CTBeamFlexRt(channelName)
        m_ConcTBeamMinBarRating = New wBDRS_AA_L_07_CTBeamMinBarRt(channelName)
        m_ConcTBeamShearRating = New wBDRS_AA_L_07_CTBeamShearRt(channelName)
        m_ConcTBeamServiceRating = New wBDRS_AA_L_07_CTBeamServiceRt(channelName)
    End Sub
    ''' <summary>
    ''' The getters return the stored wrapper and nothing else. Two reads give the same object, and
    ''' a getter reflects the inner object's child only as it was when the constructor ran.
    ''' </summary>
    Private ReadOnly Property ConcBoxFlexure() As cBDRS_AA_L_07_CBoxFlex Implements cBDRS_AASHTO_LRFD_2007.ConcBoxFlexure
        Get
            Return m_ConcBoxFlexure
        End Get
    End Property
    Private ReadOnly Property ConcBoxFlexureRating() As cBDRS_AA_L_07_CBoxFlexRt Implements cBDRS_AASHTO_LRFD_2007.ConcBoxFlexureRating
        Get
            Return m_ConcBoxFlexureRating
        End Get
    End Property
    Private ReadOnly Property ConcBoxMinBarRating() As cBDRS_AA_L_07_CBoxMinBarRt Implements cBDRS_AASHTO_LRFD_2007.ConcBoxMinBarRating
        Get
            Return m_ConcBoxMinBarRating
        End Get
    End Property
    Private ReadOnly Property ConcBoxPrincipal() As cBDRS_AA_L_07_CBoxPrin Implements cBDRS_AASHTO_LRFD_2007.ConcBoxPrincipal
        Get
            Return m_ConcBoxPrincipal
        End Get
    End Property
    Private ReadOnly Property ConcBoxShear() As cBDRS_AA_L_07_CBoxShear Implements cBDRS_AASHTO_LRFD_2007.ConcBoxShear
        Get
            Return m_ConcBoxShear
        End Get
    End Property
    Private ReadOnly Property ConcBoxShearRating() As cBDRS_AA_L_07_CBoxShearRt Implements cBDRS_AASHTO_LRFD_2007.ConcBoxShearRating
        Get
            Return m_ConcBoxShearRating
        End Get
    End Property
    Private ReadOnly Property ConcBoxStress() As cBDRS_AA_L_07_CBoxStress Implements cBDRS_AASHTO_LRFD_2007.ConcBoxStress
        Get
            Return m_ConcBoxStress
        End Get
    End Property
    ''' <summary>
    ''' Tendon output exists only for the first box family; the second family has no counterpart.
    ''' </summary>
    Private ReadOnly Property ConcBoxTendon() As cBDRS_AA_L_07_CBoxTendon Implements cBDRS_AASHTO_LRFD_2007.ConcBoxTendon
        Get
            Return m_ConcBoxTendon
        End Get
    End Property
    Private ReadOnly Property ConcBox2Flexure() As cBDRS_AA_L_07_CBox2Flex Implements cBDRS_AASHTO_LRFD_2007.ConcBox2Flexure
        Get
            Return m_ConcBox2Flexure
        End Get
    End Property
    Private ReadOnly Property ConcBox2FlexureRating() As cBDRS_AA_L_07_CBox2FlexRt Implements cBDRS_AASHTO_LRFD_2007.ConcBox2FlexureRating
        Get
            Return m_ConcBox2FlexureRating
        End Get
    End Property
    Private ReadOnly Property ConcBox2MinBarRating() As cBDRS_AA_L_07_CBox2MinBarRt Implements cBDRS_AASHTO_LRFD_2007.ConcBox2MinBarRating
        Get
            Return m_ConcBox2MinBarRating
        End Get
    End Property
    Private ReadOnly Property ConcBox2Shear() As cBDRS_AA_L_07_CBox2Shear Implements cBDRS_AASHTO_LRFD_2007.ConcBox2Shear
        Get
            Return m_ConcBox2Shear
        End Get
    End Property
    Private ReadOnly Property ConcBox2ShearRating() As cBDRS_AA_L_07_CBox2ShearRt Implements cBDRS_AASHTO_LRFD_2007.ConcBox2ShearRating
        Get
            Return m_ConcBox2ShearRating
        End Get
    End Property
    Private ReadOnly Property ConcBox2Stress() As cBDRS_AA_L_07_CBox2Stress Implements cBDRS_AASHTO_LRFD_2007.ConcBox2Stress
        Get
            Return m_ConcBox2Stress
        End Get
    End Property
    ''' <summary>
    ''' The T-beam getters follow the same stored-instance rule, so state held inside a child
    ''' wrapper persists between reads.
    ''' </summary>
    Private ReadOnly Property ConcTBeamFlexure() As cBDRS_AA_L_07_CTBeamFlex Implements cBDRS_AASHTO_LRFD_2007.ConcTBeamFlexure
        Get
            Return m_ConcTBeamFlexure
        End Get
    End Property
    Private ReadOnly Property ConcTBeamShear() As cBDRS_AA_L_07_CTBeamShear Implements cBDRS_AASHTO_LRFD_2007.ConcTBeamShear
        Get
            Return m_ConcTBeamShear
        End Get
    End Property
    Private ReadOnly Property ConcTBeamStress() As cBDRS_AA_L_07_CTBeamStress Implements cBDRS_AASHTO_LRFD_2007.ConcTBeamStress
        Get
            Return m_ConcTBeamStress
        End Get
    End Property
    Private ReadOnly Property ConcTBeamFlexureRating() As cBDRS_AA_L_07_CTBeamFlexRt Implements cBDRS_AASHTO_LRFD_2007.ConcTBeamFlexureRating
        Get
            Return m_ConcTBeamFlexureRating
        End Get
    End Property
    Private ReadOnly Property ConcTBeamMinBarRating() As cBDRS_AA_L_07_CTBeamMinBarRt Implements cBDRS_AASHTO_LRFD_2007.ConcTBeamMinBarRating
        Get
            Return m_ConcTBeamMinBarRating
        End Get
    End Property
    Private ReadOnly Property ConcTBeamShearRating() As cBDRS_AA_L_07_CTBeamShearRt Implements cBDRS_AASHTO_LRFD_2007.ConcTBeamShearRating
        Get
            Return m_ConcTBeamShearRating
        End Get
    End Property
    Private ReadOnly Property ConcTBeamServiceRating() As cBDRS_AA_L_07_CTBeamServiceRt Implements cBDRS_AASHTO_LRFD_2007.ConcTBeamServiceRating
        Get
            Return m_ConcTBeamServiceRating
        End Get
    End Property

    ''' <summary>
    ''' Precast-composite fields sit after the getters that come before them. Position in the class
    ''' does not affect when they are set, which is during construction.
    ''' </summary>
    Private m_PrecastCompFlexure As wBDRS_AA_L_07_PCCompFlex
    Private m_PrecastCompFlexureRating As wBDRS_AA_L_07_PCCFlexRt
    Private m_PrecastCompMinBarRating As wBDRS_AA_L_07_PCCMinBarRt
    Private m_PrecastCompShear As wBDRS_AA_L_07_PCCompShear
    Private m_PrecastCompPrincipal As wBDRS_AA_L_07_PCCompPrincipal
    Private m_PrecastCompShearRating As wBDRS_AA_L_07_PCCShearRt
    Private m_PrecastCompStress As wBDRS_AA_L_07_PCCompStress
    ''' <summary>
    ''' Exposed only through the interface, because the property is Private and bound with
    ''' Implements.
    ''' </summary>
    Private ReadOnly Property PrecastCompFlexure() As cBDRS_AA_L_07_PCCompFlex Implements cBDRS_AASHTO_LRFD_2007.PrecastCompFlexure
        Get
            Return m_PrecastCompFlexure
        End Get
    End Property
    Private ReadOnly Property PrecastCompFlexureRating() As cBDRS_AA_L_07_PCCFlexRt Implements cBDRS_AASHTO_LRFD_2007.PrecastCompFlexureRating
        Get
            Return m_PrecastCompFlexureRating
        End Get
    End Property
    Private ReadOnly Property PrecastCompMinBarRating() As cBDRS_AA_L_07_PCCMinBarRt Implements cBDRS_AASHTO_LRFD_2007.PrecastCompMinBarRating
        Get
            Return m_PrecastCompMinBarRating
        End Get
    End Property
    Private ReadOnly Property PrecastCompShear() As cBDRS_AA_L_07_PCCompShear Implements cBDRS_AASHTO_LRFD_2007.PrecastCompShear
        Get
            Return m_PrecastCompShear
        End Get
    End Property
    Private ReadOnly Property PrecastCompPrincipal() As cBDRS_AA_L_07_PCCompPrincipal Implements cBDRS_AASHTO_LRFD_2007.PrecastCompPrincipal
        Get
            Return m_PrecastCompPrincipal
        End Get
    End Property
    Private ReadOnly Property PrecastCompShearRating() As cBDRS_AA_L_07_PCCShearRt Implements cBDRS_AASHTO_LRFD_2007.PrecastCompShearRating
        Get
            Return m_PrecastCompShearRating
        End Get
    End Property
    Private ReadOnly Property PrecastCompStress() As cBDRS_AA_L_07_PCCompStress Implements cBDRS_AASHTO_LRFD_2007.PrecastCompStress
        Get
            Return m_PrecastCompStress
        End Get
    End Property
    
    ''' <summary>
    ''' Steel I-girder and U-girder fields. Each is set once per constructor path and read only by
    ''' its getter.
    ''' </summary>
    Private m_SteelICompConstruct As wBDRS_AA_L_07_SICompConstr
    Private m_SteelICompConstructNonStgd As wBDRS_AA_L_07_SICompConstNS
    Private m_SteelICompService As wBDRS_AA_L_07_SICompServ
    Private m_SteelICompFatigue As wBDRS_AA_L_07_SICompFatig
    Private m_SteelICompServiceRating As wBDRS_AA_L_07_SICompServRt
    Private m_SteelICompStrength As wBDRS_AA_L_07_SICompStr
    Private m_SteelICompStrengthRating As wBDRS_AA_L_07_SICompStrRt
    Private m_SteelINonCompServiceRating As wBDRS_AA_L_07_SINCompServRt
    Private m_SteelINonCompStrengthRating As wBDRS_AA_L_07_SINCompStrRt
    Private m_SteelUCompConstruct As wBDRS_AA_L_07_SUCompConstr
    Private m_SteelUCompConstructNonStgd As wBDRS_AA_L_07_SUCompConstNS
    Private m_SteelUCompService As wBDRS_AA_L_07_SUCompServ
    Private m_SteelUCompStrength As wBDRS_AA_L_07_SUCompStr
    
    Private m_SteelUCompFatigue As wBDRS_AA_L_07_SUCompFatig
    Private m_ConcSlabStress As wBDRS_AA_L_07_CSlabStress
    Private m_ConcSlabShear As wBDRS_AA_L_07_CSlabShear
    ''' <summary>
    ''' Typed as the slab flexure interface, unlike its neighbours, which use wrapper types. The
    ''' constructors still store a wrapper object in it.
    ''' </summary>
    Private m_ConcSlabFlexure As cBDRS_AA_L_07_CSlabFlex
    Private m_SteelUCompStrengthRating As wBDRS_AA_L_07_SUCompStrRt
    Private m_SteelUCompServiceRating As wBDRS_AA_L_07_SUCompServRt
    Private m_ConcBoxServiceRating As wBDRS_AA_L_07_CBoxServiceRt
    Private m_ConcBox2ServiceRating As wBDRS_AA_L_07_CBox2ServiceRt
    Private m_PrecastCompServiceRating As wBDRS_AA_L_07_PCCServiceRt
    Private m_ConcSlabServiceRating As wBDRS_AA_L_07_CSlabServiceRt
    ''' <summary>
    ''' Construction-stage check for the composite steel I-girder. The NonStgd variant below is a
    ''' separate child with its own wrapper.
    ''' </summary>
    Private ReadOnly Property SteelICompConstruct() As cBDRS_AA_L_07_SICompConstr Implements cBDRS_AASHTO_LRFD_2007.SteelICompConstruct
        Get
            Return m_SteelICompConstruct
        End Get
    End Property
    Private ReadOnly Property SteelICompConstructNonStgd() As cBDRS_AA_L_07_SICompConstNS Implements cBDRS_AASHTO_LRFD_2007.SteelICompConstructNonStgd
        Get
            Return m_SteelICompConstructNonStgd
        End Get
    End Property
    Private ReadOnly Property SteelICompService() As cBDRS_AA_L_07_SICompServ Implements cBDRS_AASHTO_LRFD_2007.SteelICompService
        Get
            Return m_SteelICompService
        End Get
    End Property
    Private ReadOnly Property SteelICompFatigue() As cBDRS_AA_L_07_SICompFatig Implements cBDRS_AASHTO_LRFD_2007.SteelICompFatigue
        Get
            Return m_SteelICompFatigue
        End Get
    End Property
    Private ReadOnly Property SteelICompServiceRating() As cBDRS_AA_L_07_SICompServRt Implements cBDRS_AASHTO_LRFD_2007.SteelICompServiceRating
        Get
            Return m_SteelICompServiceRating
        End Get
    End Property
    Private ReadOnly Property SteelICompStrength() As cBDRS_AA_L_07_SICompStr Implements cBDRS_AASHTO_LRFD_2007.SteelICompStrength
        Get
            Return m_SteelICompStrength
        End Get
    End Property
    Private ReadOnly Property SteelICompStrengthRating() As cBDRS_AA_L_07_SICompStrRt Implements cBDRS_AASHTO_LRFD_2007.SteelICompStrengthRating
        Get
            Return m_SteelICompStrengthRating
        End Get
    End Property
    ''' <summary>
    ''' The non-composite steel I-girder has only rating children here (service and strength), with
    ''' no construction, fatigue or design-stage counterparts.
    ''' </summary>
    Private ReadOnly Property SteelINonCompServiceRating() As cBDRS_AA_L_07_SINCompServRt Implements cBDRS_AASHTO_LRFD_2007.SteelINonCompServiceRating
        Get
            Return m_SteelINonCompServiceRating
        End Get
    End Property
    Private ReadOnly Property SteelINonCompStrengthRating() As cBDRS_AA_L_07_SINCompStrRt Implements cBDRS_AASHTO_LRFD_2007.SteelINonCompStrengthRating
        Get
            Return m_SteelINonCompStrengthRating
        End Get
    End Property
    Private ReadOnly Property SteelUCompConstruct() As cBDRS_AA_L_07_SUCompConstr Implements cBDRS_AASHTO_LRFD_2007.SteelUCompConstruct
        Get
            Return m_SteelUCompConstruct
        End Get
    End Property
    Private ReadOnly Property SteelUCompConstructNonStgd() As cBDRS_AA_L_07_SUCompConstNS Implements cBDRS_AASHTO_LRFD_2007.SteelUCompConstructNonStgd
        Get
            Return m_SteelUCompConstructNonStgd
        End Get
    End Property
    Private ReadOnly Property SteelUCompService() As cBDRS_AA_L_07_SUCompServ Implements cBDRS_AASHTO_LRFD_2007.SteelUCompService
        Get
            Return m_SteelUCompService
        End Get
    End Property
    Private ReadOnly Property SteelUCompStrength() As cBDRS_AA_L_07_SUCompStr Implements cBDRS_AASHTO_LRFD_2007.SteelUCompStrength
        Get
            Return m_SteelUCompStrength
        End Get
    End Property
    
    ''' <summary>
    ''' Returns the fatigue wrapper created with the U-girder group. It is the last of the steel
    ''' getters that are grouped together.
    ''' </summary>
    Private ReadOnly Property SteelUCompFatigue() As cBDRS_AA_L_07_SUCompFatig Implements cBDRS_AASHTO_LRFD_2007.SteelUCompFatigue
        Get
            Return m_SteelUCompFatigue
        End Get
    End Property
    
    'Reinforced Concrete Deck Slab Design Output
    Private ReadOnly Property ConcSlabStress() As cBDRS_AA_L_07_CSlabStress Implements cBDRS_AASHTO_LRFD_2007.ConcSlabStress
        Get
            ' Slab getters return wrappers built in the same constructor pass as the girder
            ' families. Slab stress, shear and flexure share no state through this class.
            Return m_ConcSlabStress
        End Get
    End Property
    Private ReadOnly Property ConcSlabShear() As cBDRS_AA_L_07_CSlabShear Implements cBDRS_AASHTO_LRFD_2007.ConcSlabShear
        Get
            Return m_ConcSlabShear
        End Get
    End Property
    ''' <summary>
    ''' Returns the field that is declared with the interface type, so the getter needs no
    ''' conversion to match the property type.
    ''' </summary>
    Private ReadOnly Property ConcSlabFlexure() As cBDRS_AA_L_07_CSlabFlex Implements cBDRS_AASHTO_LRFD_2007.ConcSlabFlexure
        Get
            Return m_ConcSlabFlexure
        End Get
    End Property
    ''' <summary>
    ''' The U-girder rating getters are placed apart from the other U-girder members, but they
    ''' behave the same way, returning the instance stored at construction.
    ''' </summary>
    Private ReadOnly Property SteelUCompStrengthRating() As cBDRS_AA_L_07_SUCompStrRt Implements cBDRS_AASHTO_LRFD_2007.SteelUCompStrengthRating
        Get
            Return m_SteelUCompStrengthRating
        End Get
    End Property
    Private ReadOnly Property SteelUCompServiceRating() As cBDRS_AA_L_07_SUCompServRt Implements cBDRS_AASHTO_LRFD_2007.SteelUCompServiceRating
        Get
            Return m_SteelUCompServiceRating
        End Get
    End Property
    
    
    ''' <summary>
    ''' Service-rating getters for both box families follow. Each returns its own stored wrapper,
    ''' and the two families share no objects.
    ''' </summary>
    Private ReadOnly Property ConcBoxServiceRating() As cBDRS_AA_L_07_CBoxServiceRt Implements cBDRS_AASHTO_LRFD_2007.ConcBoxServiceRating
        Get
            Return m_ConcBoxServiceRating
        End Get
    End Property

    Private ReadOnly Property ConcBox2ServiceRating() As cBDRS_AA_L_07_CBox2ServiceRt Implements cBDRS_AASHTO_LRFD_2007.ConcBox2ServiceRating
        Get
            Return m_ConcBox2ServiceRating
        End Get
    End Property
    
    'Precast Concrete Composite Bridges Design Output
    Private ReadOnly Property PrecastCompServiceRating() As cBDRS_AA_L_07_PCCServiceRt Implements cBDRS_AASHTO_LRFD_2007.PrecastCompServiceRating
        Get
            ' Returns the precast service-rating wrapper, which is created with the other
            ' service-rating children, away from the rest of the precast group.
            Return m_PrecastCompServiceRating
        End Get
    End Property

    'Reinforced Concrete Deck Slab Design Output
    Private ReadOnly Property ConcSlabServiceRating() As cBDRS_AA_L_07_CSlabServiceRt Implements cBDRS_AASHTO_LRFD_2007.ConcSlabServiceRating
        Get
            ' The last interface property. Like every getter here, it never returns a newly built
            ' object and never reads from the inner object after construction.
            Return m_ConcSlabServiceRating
        End Get
    End Property


End Class

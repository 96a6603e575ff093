''' <summary>
''' Exposes a cBDRS_EUROCODE object as a tree of wrappers. It derives from cWrapper(Of
''' cBDRS_EUROCODE), forwards its four get and set methods straight to ObjInner, and hands out one
''' child wrapper for each of its 34 sub-object properties. Each child is created once in a
''' constructor and kept in a private field, so every property read returns that same instance for
''' the wrapper's lifetime. The two constructors mirror each other: one builds every child from the
''' matching property of a wrapped object, the other gives one channel name to the base and to every
''' child. Every member is Private and bound by Implements, so callers can reach it only through a
''' cBDRS_EUROCODE reference.
''' </summary>
Friend Class wBDRS_EUROCODE
    Inherits cWrapper(Of cBDRS_EUROCODE)
    Implements cBDRS_EUROCODE

    ''' <summary>
    ''' The fields in this group and in the later groups are assigned only in the two constructors
    ''' and never replaced, so each property getter can stay a plain field read with no lazy
    ''' creation.
    ''' </summary>
    Private m_ConcBoxFlexure As wBDRS_EUROCODE_CBoxFlex
    Private m_ConcBoxShear As wBDRS_EUROCODE_CBoxShr
    Private m_ConcBoxStress As wBDRS_EUROCODE_CBoxStr
    Private m_ConcBoxCrack As wBDRS_EUROCODE_CBoxCrack
    ''' <summary>
    ''' This second set of four mirrors the first set field for field, but each wrapper is built
    ''' from its own inner property, so m_ConcBoxFlexure and m_ConcBox2Flexure never share an
    ''' instance.
    ''' </summary>
    Private m_ConcBox2Flexure As wBDRS_EUROCODE_CBox2Flex
    Private m_ConcBox2Shear As wBDRS_EUROCODE_CBox2Shr
    Private m_ConcBox2Stress As wBDRS_EUROCODE_CBox2Str
    Private m_ConcBox2Crack As wBDRS_EUROCODE_CBox2Crack
    ''' <summary>
    ''' Although it is declared Private, Implements binds it to cBDRS_EUROCODE.ConcBoxFlexure, so it
    ''' is visible only through the interface; the concrete wrapper field is handed back as the
    ''' interface type, and every getter below follows this pattern.
    ''' </summary>
    Private ReadOnly Property ConcBoxFlexure() As cBDRS_EUROCODE_CBoxFlex Implements cBDRS_EUROCODE.ConcBoxFlexure
        Get
            ' If a constructor ever skipped this field, the getter would return Nothing, because
            ' an unassigned reference field in VB defaults to Nothing; the same holds for every
            ' getter in the class.
            Return m_ConcBoxFlexure
        End Get
    End Property
    Private ReadOnly Property ConcBoxShear() As cBDRS_EUROCODE_CBoxShr Implements cBDRS_EUROCODE.ConcBoxShear
        Get
            Return m_ConcBoxShear
        End Get
    End Property
    Private ReadOnly Property ConcBoxStress() As cBDRS_EUROCODE_CBoxStr Implements cBDRS_EUROCODE.ConcBoxStress
        Get
            Return m_ConcBoxStress
        End Get
    End Property
    Private ReadOnly Property ConcBoxCrack() As cBDRS_EUROCODE_CBoxCrack Implements cBDRS_EUROCODE.ConcBoxCrack
        Get
            Return m_ConcBoxCrack
        End Get
    End Property
    Private ReadOnly Property ConcBox2Flexure() As cBDRS_EUROCODE_CBox2Flex Implements cBDRS_EUROCODE.ConcBox2Flexure
        Get
            Return m_ConcBox2Flexure
        End Get
    End Property
    Private ReadOnly Property ConcBox2Shear() As cBDRS_EUROCODE_CBox2Shr Implements cBDRS_EUROCODE.ConcBox2Shear
        Get
            Return m_ConcBox2Shear
        End Get
    End Property
    Private ReadOnly Property ConcBox2Stress() As cBDRS_EUROCODE_CBox2Str Implements cBDRS_EUROCODE.ConcBox2Stress
        Get
            Return m_ConcBox2Stress
        End Get
    End Property
    Private ReadOnly Property ConcBox2Crack() As cBDRS_EUROCODE_CBox2Crack Implements cBDRS_EUROCODE.ConcBox2Crack
        Get
            Return m_ConcBox2Crack
        End Get
    End Property
    ''' <summary>
    ''' This is a pure forwarder: the inner object does all the work and its Integer result comes
    ''' back unchanged, so the meaning of that value is set by the inner implementation and not
    ''' here.
    ''' </summary>
    Private Function cBDRS_EUROCODE_GetCheckType(ByVal RequestName As String, ByRef CheckType As Integer) As Integer Implements cBDRS_EUROCODE.GetCheckType
        ' CheckType is ByRef in both signatures, so whatever the inner call writes lands directly
        ' in the caller's variable; RequestName is passed along with no check of its own.
        Return ObjInner.GetCheckType(RequestName, CheckType)
    End Function
    ''' <summary>
    ''' It has the same forwarding shape as GetCheckType; Item goes through as given with no range
    ''' check here, and Value is filled in by the inner call and reaches the caller through ByRef.
    ''' </summary>
    Private Function cBDRS_EUROCODE_GetLiveLoadDistrib(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_EUROCODE.GetLiveLoadDistrib
        Return ObjInner.GetLiveLoadDistrib(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' This group has four wrappers, each built in both constructors like the concrete box groups
    ''' above, and each has its own getter just below.
    ''' </summary>
    Private m_PrecastCompFlexure As wBDRS_EUROCODE_PCCompFlex
    Private m_PrecastCompShear As wBDRS_EUROCODE_PCCompShr
    Private m_PrecastCompStress As wBDRS_EUROCODE_PCCompStr
    Private m_PrecastCompCrack As wBDRS_EUROCODE_PCCompCrack
    ''' <summary>
    ''' Each of these four getters returns the field built in the constructor, so repeated reads
    ''' give the identical object and any state a child wrapper holds persists between calls.
    ''' </summary>
    Private ReadOnly Property PrecastCompFlexure() As cBDRS_EUROCODE_PCCompFlex Implements cBDRS_EUROCODE.PrecastCompFlexure
        Get
            Return m_PrecastCompFlexure
        End Get
    End Property
    Private ReadOnly Property PrecastCompShear() As cBDRS_EUROCODE_PCCompShr Implements cBDRS_EUROCODE.PrecastCompShear
        Get
            Return m_PrecastCompShear
        End Get
    End Property
    Private ReadOnly Property PrecastCompStress() As cBDRS_EUROCODE_PCCompStr Implements cBDRS_EUROCODE.PrecastCompStress
        Get
            Return m_PrecastCompStress
        End Get
    End Property
    Private ReadOnly Property PrecastCompCrack() As cBDRS_EUROCODE_PCCompCrack Implements cBDRS_EUROCODE.PrecastCompCrack
        Get
            Return m_PrecastCompCrack
        End Get
    End Property
    ''' <summary>
    ''' No value is stored in this class, so a later GetCheckType call for the same RequestName
    ''' reads back whatever the inner object now holds, not a local copy.
    ''' </summary>
    Private Function cBDRS_EUROCODE_SetCheckType(ByVal RequestName As String, ByVal CheckType As Integer) As Integer Implements cBDRS_EUROCODE.SetCheckType
        Return ObjInner.SetCheckType(RequestName, CheckType)
    End Function
    ''' <summary>
    ''' Item and Value are passed ByVal, so nothing the inner call does to its parameters can change
    ''' the caller's variables; the Integer result is returned exactly as GetLiveLoadDistrib's is.
    ''' </summary>
    Private Function cBDRS_EUROCODE_SetLiveLoadDistrib(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_EUROCODE.SetLiveLoadDistrib
        Return ObjInner.SetLiveLoadDistrib(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Each steel family holds five wrappers, while each concrete family holds four; the extra
    ''' member is the NonStgd variant, which has its own inner property, its own field and its own
    ''' assignment in each constructor.
    ''' </summary>
    Private m_SteelICompConstruct As wBDRS_EUROCODE_SICmpCnstr
    Private m_SteelICompConstructNonStgd As wBDRS_EUROCODE_SICmpCnstNS
    Private m_SteelICompRebar As wBDRS_EUROCODE_SICompSrvRb
    Private m_SteelICompService As wBDRS_EUROCODE_SICompServ
    Private m_SteelICompStrength As wBDRS_EUROCODE_SICompUlt
    ''' <summary>
    ''' The U-family wrapper types use full names and the I-family types use short ones, but the
    ''' Implements clauses below still pair them one to one, and any rename must keep that pairing.
    ''' </summary>
    Private m_SteelUCompConstruct As wBDRS_EUROCODE_SteelUCompConstructibility
    Private m_SteelUCompConstructNonStgd As wBDRS_EUROCODE_SteelUCompConstructibilityNonStgd
    Private m_SteelUCompRebar As wBDRS_EUROCODE_SteelUCompServiceRebar
    Private m_SteelUCompService As wBDRS_EUROCODE_SteelUCompService
    Private m_SteelUCompStrength As wBDRS_EUROCODE_SteelUCompUltimate
    ''' <summary>
    ''' These five I-family getters and the five U-family getters that follow are independent;
    ''' reading one never builds or touches another, because every child already exists after
    ''' construction.
    ''' </summary>
    Private ReadOnly Property SteelICompConstruct() As cBDRS_EUROCODE_SICmpCnstr Implements cBDRS_EUROCODE.SteelICompConstruct
        Get
            Return m_SteelICompConstruct
        End Get
    End Property
    Private ReadOnly Property SteelICompConstructNonStgd() As cBDRS_EUROCODE_SICmpCnstNS Implements cBDRS_EUROCODE.SteelICompConstructNonStgd
        Get
            Return m_SteelICompConstructNonStgd
        End Get
    End Property
    Private ReadOnly Property SteelICompRebar() As cBDRS_EUROCODE_SICompSrvRb Implements cBDRS_EUROCODE.SteelICompRebar
        Get
            Return m_SteelICompRebar
        End Get
    End Property
    Private ReadOnly Property SteelICompService() As cBDRS_EUROCODE_SICompServ Implements cBDRS_EUROCODE.SteelICompService
        Get
            Return m_SteelICompService
        End Get
    End Property
    Private ReadOnly Property SteelICompStrength() As cBDRS_EUROCODE_SICompUlt Implements cBDRS_EUROCODE.SteelICompStrength
        Get
            Return m_SteelICompStrength
        End Get
    End Property
    ''' <summary>
    ''' Like the I-family getters above, each U-family getter returns its field through the
    ''' interface type declared in cBDRS_EUROCODE.
    ''' </summary>
    Private ReadOnly Property SteelUCompConstruct() As cBDRS_EUROCODE_SteelUCompConstructibility Implements cBDRS_EUROCODE.SteelUCompConstruct
        Get
            Return m_SteelUCompConstruct
        End Get
    End Property
    Private ReadOnly Property SteelUCompConstructNonStgd() As cBDRS_EUROCODE_SteelUCompConstructibilityNonStgd Implements cBDRS_EUROCODE.SteelUCompConstructNonStgd
        Get
            Return m_SteelUCompConstructNonStgd
        End Get
    End Property
    Private ReadOnly Property SteelUCompRebar() As cBDRS_EUROCODE_SteelUCompServiceRebar Implements cBDRS_EUROCODE.SteelUCompRebar
        Get
            Return m_SteelUCompRebar
        End Get
    End Property
    Private ReadOnly Property SteelUCompService() As cBDRS_EUROCODE_SteelUCompService Implements cBDRS_EUROCODE.SteelUCompService
        Get
            Return m_SteelUCompService
        End Get
    End Property
    Private ReadOnly Property SteelUCompStrength() As cBDRS_EUROCODE_SteelUCompUltimate Implements cBDRS_EUROCODE.SteelUCompStrength
        Get
            Return m_SteelUCompStrength
        End Get
    End Property
    ''' <summary>
    ''' These four fields follow the same rules as the box fields: they are set only by a
    ''' constructor, and each is read only by its matching getter.
    ''' </summary>
    Private m_ConcTBeamFlexure As wBDRS_EUROCODE_ConTBeamFlex
    Private m_ConcTBeamShear As wBDRS_EUROCODE_ConTBeamShr
    Private m_ConcTBeamStress As wBDRS_EUROCODE_ConTBeamStr
    Private m_ConcTBeamCrack As wBDRS_EUROCODE_ConTBeamCrack
    ''' <summary>
    ''' The getters return wrappers, not the inner sub-objects, so calls made through them go
    ''' through the child wrapper classes rather than straight to the object behind ObjInner.
    ''' </summary>
    Private ReadOnly Property ConcTBeamFlexure() As cBDRS_EUROCODE_ConTBeamFlex Implements cBDRS_EUROCODE.ConcTBeamFlexure
        Get
            Return m_ConcTBeamFlexure
        End Get
    End Property
    Private ReadOnly Property ConcTBeamShear() As cBDRS_EUROCODE_ConTBeamShr Implements cBDRS_EUROCODE.ConcTBeamShear
        Get
            Return m_ConcTBeamShear
        End Get
    End Property
    Private ReadOnly Property ConcTBeamStress() As cBDRS_EUROCODE_ConTBeamStr Implements cBDRS_EUROCODE.ConcTBeamStress
        Get
            Return m_ConcTBeamStress
        End Get
    End Property
    Private ReadOnly Property ConcTBeamCrack() As cBDRS_EUROCODE_ConTBeamCrack Implements cBDRS_EUROCODE.ConcTBeamCrack
        Get
            Return m_ConcTBeamCrack
        End Get
    End Property
    ''' <summary>
    ''' The slab fields and the solid fields below come as two parallel sets of four; both
    ''' constructors fill both sets.
    ''' </summary>
    Private m_ConcSlabFlexure As wBDRS_EUROCODE_ConcSlabFlex
    Private m_ConcSlabShear As wBDRS_EUROCODE_ConcSlabShr
    Private m_ConcSlabStress As wBDRS_EUROCODE_ConcSlabStr
    Private m_ConcSlabCrack As wBDRS_EUROCODE_ConcSlabCrack
    Private m_ConcSolidFlexure As wBDRS_EUROCODE_ConcSolidFlex
    Private m_ConcSolidShear As wBDRS_EUROCODE_ConcSolidShr
    Private m_ConcSolidStress As wBDRS_EUROCODE_ConcSolidStr
    Private m_ConcSolidCrack As wBDRS_EUROCODE_ConcSolidCrack
    ''' <summary>
    ''' Each slab getter is a direct field read with no side effect, so reading it costs nothing.
    ''' </summary>
    Private ReadOnly Property ConcSlabFlexure() As cBDRS_EUROCODE_ConcSlabFlex Implements cBDRS_EUROCODE.ConcSlabFlexure
        Get
            Return m_ConcSlabFlexure
        End Get
    End Property
    Private ReadOnly Property ConcSlabShear() As cBDRS_EUROCODE_ConcSlabShr Implements cBDRS_EUROCODE.ConcSlabShear
        Get
            Return m_ConcSlabShear
        End Get
    End Property
    Private ReadOnly Property ConcSlabStress() As cBDRS_EUROCODE_ConcSlabStr Implements cBDRS_EUROCODE.ConcSlabStress
        Get
            Return m_ConcSlabStress
        End Get
    End Property
    Private ReadOnly Property ConcSlabCrack() As cBDRS_EUROCODE_ConcSlabCrack Implements cBDRS_EUROCODE.ConcSlabCrack
        Get
            Return m_ConcSlabCrack
        End Get
    End Property
    ''' <summary>
    ''' Each of the last four getters behaves like every getter before it; the final lines of each
    ''' constructor set their fields.
    ''' </summary>
    Private ReadOnly Property ConcSolidFlexure() As cBDRS_EUROCODE_ConcSolidFlex Implements cBDRS_EUROCODE.ConcSolidFlexure
        Get
            Return m_ConcSolidFlexure
        End Get
    End Property
    Private ReadOnly Property ConcSolidShear() As cBDRS_EUROCODE_ConcSolidShr Implements cBDRS_EUROCODE.ConcSolidShear
        Get
            Return m_ConcSolidShear
        End Get
    End Property
    Private ReadOnly Property ConcSolidStress() As cBDRS_EUROCODE_ConcSolidStr Implements cBDRS_EUROCODE.ConcSolidStress
        Get
            Return m_ConcSolidStress
        End Get
    End Property
    Private ReadOnly Property ConcSolidCrack() As cBDRS_EUROCODE_ConcSolidCrack Implements cBDRS_EUROCODE.ConcSolidCrack
        Get
            Return m_ConcSolidCrack
        End Get
    End Property

    ''' <summary>
    ''' This constructor wraps an existing object: each child is made from the value that SafeProp
    ''' returns for the matching inner property, so the child tree follows the structure of the
    ''' wrapped object.
    ''' </summary>
    Public Sub New(ByVal objInner As Object)
        ' VB requires MyBase.New to be the first statement, and here it also means the base part
        ' is set up before any SafeProp call runs in the lines below.
        MyBase.New(objInner)
        ' SafeProp receives no objInner argument; it gets only a selector whose cBDRS_EUROCODE
        ' parameter SafeProp itself supplies, so each line names just the property to read and the
        ' interface type expected.
        m_ConcBoxFlexure = New wBDRS_EUROCODE_CBoxFlex(SafeProp(Of cBDRS_EUROCODE_CBoxFlex)(Function(t As cBDRS_EUROCODE) t.ConcBoxFlexure))
        m_ConcBoxShear = New wBDRS_EUROCODE_CBoxShr(SafeProp(Of cBDRS_EUROCODE_CBoxShr)(Function(t As cBDRS_EUROCODE) t.ConcBoxShear))
        m_ConcBoxStress = New wBDRS_EUROCODE_CBoxStr(SafeProp(Of cBDRS_EUROCODE_CBoxStr)(Function(t As cBDRS_EUROCODE) t.ConcBoxStress))
        m_ConcBoxCrack = New wBDRS_EUROCODE_CBoxCrack(SafeProp(Of cBDRS_EUROCODE_CBoxCrack)(Function(t As cBDRS_EUROCODE) t.ConcBoxCrack))
        ' The ConcBox2 children are read from their own inner properties, not from the ConcBox
        ' ones, so the two sets stay separate even when both are built from the same wrapped
        ' object.
        m_ConcBox2Flexure = New wBDRS_EUROCODE_CBox2Flex(SafeProp(Of cBDRS_EUROCODE_CBox2Flex)(Function(t As cBDRS_EUROCODE) t.ConcBox2Flexure))
        m_ConcBox2Shear = New wBDRS_EUROCODE_CBox2Shr(SafeProp(Of cBDRS_EUROCODE_CBox2Shr)(Function(t As cBDRS_EUROCODE) t.ConcBox2Shear))
        m_ConcBox2Stress = New wBDRS_EUROCODE_CBox2Str(SafeProp(Of cBDRS_EUROCODE_CBox2Str)(Function(t As cBDRS_EUROCODE) t.ConcBox2Stress))
        m_ConcBox2Crack = New wBDRS_EUROCODE_CBox2Crack(SafeProp(Of cBDRS_EUROCODE_CBox2Crack)(Function(t As cBDRS_EUROCODE) t.ConcBox2Crack))
        m_PrecastCompFlexure = New wBDRS_EUROCODE_PCCompFlex(SafeProp(Of cBDRS_EUROCODE_PCCompFlex)(Function(t As cBDRS_EUROCODE) t.PrecastCompFlexure))
        m_PrecastCompShear = New wBDRS_EUROCODE_PCCompShr(SafeProp(Of cBDRS_EUROCODE_PCCompShr)(Function(t As cBDRS_EUROCODE) t.PrecastCompShear))
        m_PrecastCompStress = New wBDRS_EUROCODE_PCCompStr(SafeProp(Of cBDRS_EUROCODE_PCCompStr)(Function(t As cBDRS_EUROCODE) t.PrecastCompStress))
        m_PrecastCompCrack = New wBDRS_EUROCODE_PCCompCrack(SafeProp(Of cBDRS_EUROCODE_PCCompCrack)(Function(t As cBDRS_EUROCODE) t.PrecastCompCrack))
        ' The type argument on SafeProp must match both the property's type and the child
        ' wrapper's constructor parameter; when a line is added, all three names on it need to
        ' change together.
        m_SteelICompConstruct = New wBDRS_EUROCODE_SICmpCnstr(SafeProp(Of cBDRS_EUROCODE_SICmpCnstr)(Function(t As cBDRS_EUROCODE) t.SteelICompConstruct))
        m_SteelICompConstructNonStgd = New wBDRS_EUROCODE_SICmpCnstNS(SafeProp(Of cBDRS_EUROCODE_SICmpCnstNS)(Function(t As cBDRS_EUROCODE) t.SteelICompConstructNonStgd))
        m_SteelICompRebar = New wBDRS_EUROCODE_SICompSrvRb(SafeProp(Of cBDRS_EUROCODE_SICompSrvRb)(Function(t As cBDRS_EUROCODE) t.SteelICompRebar))
        m_SteelICompService = New wBDRS_EUROCODE_SICompServ(SafeProp(Of cBDRS_EUROCODE_SICompServ)(Function(t As cBDRS_EUROCODE) t.SteelICompService))
        m_SteelICompStrength = New wBDRS_EUROCODE_SICompUlt(SafeProp(Of cBDRS_EUROCODE_SICompUlt)(Function(t As cBDRS_EUROCODE) t.SteelICompStrength))
        m_SteelUCompConstruct = New wBDRS_EUROCODE_SteelUCompConstructibility(SafeProp(Of cBDRS_EUROCODE_SteelUCompConstructibility)(Function(t As cBDRS_EUROCODE) t.SteelUCompConstruct))
        m_SteelUCompConstructNonStgd = New wBDRS_EUROCODE_SteelUCompConstructibilityNonStgd(SafeProp(Of cBDRS_EUROCODE_SteelUCompConstructibilityNonStgd)(Function(t As cBDRS_EUROCODE) t.SteelUCompConstructNonStgd))
        m_SteelUCompRebar = New wBDRS_EUROCODE_SteelUCompServiceRebar(SafeProp(Of cBDRS_EUROCODE_SteelUCompServiceRebar)(Function(t As cBDRS_EUROCODE) t.SteelUCompRebar))
        m_SteelUCompService = New wBDRS_EUROCODE_SteelUCompService(SafeProp(Of cBDRS_EUROCODE_SteelUCompService)(Function(t As cBDRS_EUROCODE) t.SteelUCompService))
        m_SteelUCompStrength = New wBDRS_EUROCODE_SteelUCompUltimate(SafeProp(Of cBDRS_EUROCODE_SteelUCompUltimate)(Function(t As cBDRS_EUROCODE) t.SteelUCompStrength))
        ' These four T-beam lines work like the box lines above; the order of the assignments does
        ' not matter, because each line reads its own inner property and sets its own field.
        m_ConcTBeamFlexure = New wBDRS_EUROCODE_ConTBeamFlex(SafeProp(Of cBDRS_EUROCODE_ConTBeamFlex)(Function(t As cBDRS_EUROCODE) t.ConcTBeamFlexure))
        m_ConcTBeamShear = New wBDRS_EUROCODE_ConTBeamShr(SafeProp(Of cBDRS_EUROCODE_ConTBeamShr)(Function(t As cBDRS_EUROCODE) t.ConcTBeamShear))
        m_ConcTBeamStress = New wBDRS_EUROCODE_ConTBeamStr(SafeProp(Of cBDRS_EUROCODE_ConTBeamStr)(Function(t As cBDRS_EUROCODE) t.ConcTBeamStress))
        m_ConcTBeamCrack = New wBDRS_EUROCODE_ConTBeamCrack(SafeProp(Of cBDRS_EUROCODE_ConTBeamCrack)(Function(t As cBDRS_EUROCODE) t.ConcTBeamCrack))
        m_ConcSlabFlexure = New wBDRS_EUROCODE_ConcSlabFlex(SafeProp(Of cBDRS_EUROCODE_ConcSlabFlex)(Function(t As cBDRS_EUROCODE) t.ConcSlabFlexure))
        m_ConcSlabShear = New wBDRS_EUROCODE_ConcSlabShr(SafeProp(Of cBDRS_EUROCODE_ConcSlabShr)(Function(t As cBDRS_EUROCODE) t.ConcSlabShear))
        m_ConcSlabStress = New wBDRS_EUROCODE_ConcSlabStr(SafeProp(Of cBDRS_EUROCODE_ConcSlabStr)(Function(t As cBDRS_EUROCODE) t.ConcSlabStress))
        m_ConcSlabCrack = New wBDRS_EUROCODE_ConcSlabCrack(SafeProp(Of cBDRS_EUROCODE_ConcSlabCrack)(Function(t As cBDRS_EUROCODE) t.ConcSlabCrack))
        ' The four solid lines finish the 34 assignments, one for each field declared above.
        m_ConcSolidFlexure = New wBDRS_EUROCODE_ConcSolidFlex(SafeProp(Of cBDRS_EUROCODE_ConcSolidFlex)(Function(t As cBDRS_EUROCODE) t.ConcSolidFlexure))
        m_ConcSolidShear = New wBDRS_EUROCODE_ConcSolidShr(SafeProp(Of cBDRS_EUROCODE_ConcSolidShr)(Function(t As cBDRS_EUROCODE) t.ConcSolidShear))
        m_ConcSolidStress = New wBDRS_EUROCODE_ConcSolidStr(SafeProp(Of cBDRS_EUROCODE_ConcSolidStr)(Function(t As cBDRS_EUROCODE) t.ConcSolidStress))
        ' A new child wrapper needs a line both here and in the channel-name constructor; if
        ' either line is missing, its getter returns Nothing whenever the wrapper was built by
        ' that constructor.
        m_ConcSolidCrack = New wBDRS_EUROCODE_ConcSolidCrack(SafeProp(Of cBDRS_EUROCODE_ConcSolidCrack)(Function(t As cBDRS_EUROCODE) t.ConcSolidCrack))
    End Sub
    ''' <summary>
    ''' This constructor builds the same 34 children with no wrapped object: the base and every
    ''' child receive the same channelName, so the whole tree is tied to that one name.
    ''' </summary>
    Public Sub New(ByVal channelName As String)
        ' MyBase.New has to come first here too; what cWrapper does with channelName is left to
        ' the base class.
        MyBase.New(channelName)
        ' Unlike the object constructor, this one makes no SafeProp lookup, so building the
        ' children reads no property of any inner object.
        m_ConcBoxFlexure = New wBDRS_EUROCODE_CBoxFlex(channelName)
        m_ConcBoxShear = New wBDRS_EUROCODE_CBoxShr(channelName)
        m_ConcBoxStress = New wBDRS_EUROCODE_CBoxStr(channelName)
        m_ConcBoxCrack = New wBDRS_EUROCODE_CBoxCrack(channelName)
        m_ConcBox2Flexure = New wBDRS_EUROCODE_CBox2Flex(channelName)
        m_ConcBox2Shear = New wBDRS_EUROCODE_CBox2Shr(channelName)
        m_ConcBox2Stress = New wBDRS_EUROCODE_CBox2Str(channelName)
        m_ConcBox2Crack = New wBDRS_EUROCODE_CBox2Crack(channelName)
        m_PrecastCompFlexure = New wBDRS_EUROCODE_PCCompFlex(channelName)
        m_PrecastCompShear = New wBDRS_EUROCODE_PCCompShr(channelName)
        m_PrecastCompStress = New wBDRS_EUROCODE_PCCompStr(channelName)
        m_PrecastCompCrack = New wBDRS_EUROCODE_PCCompCrack(channelName)
        ' The steel children take the same channelName as every other child; none of them derives
        ' a name of its own from it.
        m_SteelICompConstruct = New wBDRS_EUROCODE_SICmpCnstr(channelName)
        m_SteelICompConstructNonStgd = New wBDRS_EUROCODE_SICmpCnstNS(channelName)
        m_SteelICompRebar = New wBDRS_EUROCODE_SICompSrvRb(channelName)
        m_SteelICompService = New wBDRS_EUROCODE_SICompServ(channelName)
        m_SteelICompStrength = New wBDRS_EUROCODE_SICompUlt(channelName)
        m_SteelUCompConstruct = New wBDRS_EUROCODE_SteelUCompConstructibility(channelName)
        m_SteelUCompConstructNonStgd = New wBDRS_EUROCODE_SteelUCompConstructibilityNonStgd(channelName)
        m_SteelUCompRebar = New wBDRS_EUROCODE_SteelUCompServiceRebar(channelName)
        m_SteelUCompService = New wBDRS_EUROCODE_SteelUCompService(channelName)
        m_SteelUCompStrength = New wBDRS_EUROCODE_SteelUCompUltimate(channelName)
        m_ConcTBeamFlexure = New wBDRS_EUROCODE_ConTBeamFlex(channelName)
        m_ConcTBeamShear = New wBDRS_EUROCODE_ConTBeamShr(channelName)
        m_ConcTBeamStress = New wBDRS_EUROCODE_ConTBeamStr(channelName)
        m_ConcTBeamCrack = New wBDRS_EUROCODE_ConTBeamCrack(channelName)
        ' The slab and solid children are built last, the same way as the groups before them.
        m_ConcSlabFlexure = New wBDRS_EUROCODE_ConcSlabFlex(channelName)
        m_ConcSlabShear = New wBDRS_EUROCODE_ConcSlabShr(channelName)
        m_ConcSlabStress = New wBDRS_EUROCODE_ConcSlabStr(channelName)
        m_ConcSlabCrack = New wBDRS_EUROCODE_ConcSlabCrack(channelName)
        m_ConcSolidFlexure = New wBDRS_EUROCODE_ConcSolidFlex(channelName)
        m_ConcSolidShear = New wBDRS_EUROCODE_ConcSolidShr(channelName)
        m_ConcSolidStress = New wBDRS_EUROCODE_ConcSolidStr(channelName)
        ' This last assignment completes the set, and afterwards no field in the class is left at
        ' Nothing by this constructor.
        m_ConcSolidCrack = New wBDRS_EUROCODE_ConcSolidCrack(channelName)
    End Sub
End Class

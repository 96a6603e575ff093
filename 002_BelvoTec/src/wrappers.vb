' Binds inner objects to typed interfaces. Each Friend class pairs one interface with cWrapper(Of
' that interface) and implements the interface by passing every call, with its arguments
' untouched, to ObjInner from the base class. Control runs from a caller holding the interface
' reference, into a Private implementing method, and straight on to the inner object. The inner
' object's Integer result comes back unchanged. No class here keeps state of its own; what
' ObjInner refers to is settled by cWrapper from whichever constructor argument was given. The
' classes differ only in whether their interface adds string-valued capacity parameters or demand
' parameters keyed by a DemandName.
#Region "Bridge Steel"

''' <summary>
''' Exposes numeric and string capacity getters and setters. All four are declared Private, so they
''' can only be reached through a reference typed as cBDRS_CANCSAS606_PCCompShr, not through a
''' wBDRS_CANCSAS606_PCCompShr variable.
''' </summary>
Friend Class wBDRS_CANCSAS606_PCCompShr    'Used for shear
    Inherits cWrapper(Of cBDRS_CANCSAS606_PCCompShr)
    Implements cBDRS_CANCSAS606_PCCompShr
    ''' <summary>
    ''' The Integer result is returned exactly as the inner object produced it, so any status check
    ''' belongs to the caller. Nothing here tests RequestName or Item, so an empty name or an
    ''' out-of-range index reaches the inner object as given. Any exception the inner call throws
    ''' propagates, since there is no handling.
    ''' </summary>
    Private Function GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CANCSAS606_PCCompShr.GetCapacityParam
        ' Value is forwarded ByRef, so whatever the inner call writes lands in the caller's own
        ' variable. If the inner call writes nothing, the caller keeps the value it passed in.
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Text-valued counterpart of GetCapacityParam with the same RequestName and Item pair but a
    ''' String Value. Whether a given parameter answers to the numeric or the string form is decided
    ''' by the inner object, not here.
    ''' </summary>
    Private Function GetCapacityParamString(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As String) As Integer Implements cBDRS_CANCSAS606_PCCompShr.GetCapacityParamString
        Return ObjInner.GetCapacityParamString(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Value goes in ByVal, so the caller's variable is never altered by a set. Acceptance or
    ''' rejection of the new value shows only in the returned Integer.
    ''' </summary>
    Private Function SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CANCSAS606_PCCompShr.SetCapacityParam
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' String setter that mirrors SetCapacityParam. A Nothing or empty Value is passed on
    ''' unchanged, and its handling rests with the inner object.
    ''' </summary>
    Private Function SetCapacityParamString(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As String) As Integer Implements cBDRS_CANCSAS606_PCCompShr.SetCapacityParamString
        Return ObjInner.SetCapacityParamString(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Wraps an object that already exists. The parameter is typed Object, so any match against the
    ''' interface is left to cWrapper rather than checked at compile time here.
    ''' </summary>
    Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    ''' <summary>
    ''' Builds the wrapper from a channel name instead of an object. How that name becomes ObjInner
    ''' is entirely up to cWrapper, and neither constructor does any further setup in this class.
    ''' </summary>
    Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class	'Friend interface cBDRS_CANCSAS606_PCCompShr
''' <summary>
''' Same four-method numeric and string capacity set as the class above, but bound to the Rating
''' interface. Calls made through either interface reach different inner objects only if the two
''' wrappers were built from different objects or channels.
''' </summary>
Friend Class wBDRS_CANCSAS606_PCCompShrRating    'Used for shear
    Inherits cWrapper(Of cBDRS_CANCSAS606_PCCompShrRating)
    Implements cBDRS_CANCSAS606_PCCompShrRating
    ''' <summary>
    ''' Passes through unchanged, including the ByRef Value, so an inner write is visible to the
    ''' caller after the call returns.
    ''' </summary>
    Private Function GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CANCSAS606_PCCompShrRating.GetCapacityParam
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' String getter. A caller that needs both numeric and text results for one RequestName makes
    ''' two separate calls; no value is cached between them.
    ''' </summary>
    Private Function GetCapacityParamString(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As String) As Integer Implements cBDRS_CANCSAS606_PCCompShrRating.GetCapacityParamString
        Return ObjInner.GetCapacityParamString(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Numeric setter. The returned Integer is the only feedback, because Value is ByVal.
    ''' </summary>
    Private Function SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CANCSAS606_PCCompShrRating.SetCapacityParam
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function SetCapacityParamString(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As String) As Integer Implements cBDRS_CANCSAS606_PCCompShrRating.SetCapacityParamString
        Return ObjInner.SetCapacityParamString(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Object-based constructor. It runs no code of its own beyond the base call.
    ''' </summary>
    Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    ''' <summary>
    ''' Channel-name constructor, forwarded to cWrapper unchanged.
    ''' </summary>
    Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class	'Friend interface cBDRS_CANCSAS606_PCCompShrRating
''' <summary>
''' Exposes only numeric capacity get and set. Unlike the two classes above, its interface has no
''' string variants, so text parameters cannot be reached through this wrapper.
''' </summary>
Friend Class wBDRS_CANCSAS606_PCCompStr
    Inherits cWrapper(Of cBDRS_CANCSAS606_PCCompStr)
    Implements cBDRS_CANCSAS606_PCCompStr
    ''' <summary>
    ''' Reads one numeric capacity parameter by name and index. The inner status code is returned as
    ''' is.
    ''' </summary>
    Private Function GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CANCSAS606_PCCompStr.GetCapacityParam
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Writes one numeric capacity parameter. The caller's Value is not modified.
    ''' </summary>
    Private Function SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CANCSAS606_PCCompStr.SetCapacityParam
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class	'Friend interface cBDRS_CANCSAS606_PCCompStr

''' <summary>
''' Numeric capacity get and set only, forwarded straight to ObjInner with no caching, so two reads
''' may differ if the inner object changes in between.
''' </summary>
Friend Class wBDRS_CSAS606_SICompCnstr
    Inherits cWrapper(Of cBDRS_CSAS606_SICompCnstr)
    Implements cBDRS_CSAS606_SICompCnstr
    ''' <summary>
    ''' The ByRef Value is handed straight on, so the caller sees exactly what the inner call
    ''' stores.
    ''' </summary>
    Private Function GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CSAS606_SICompCnstr.GetCapacityParam
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CSAS606_SICompCnstr.SetCapacityParam
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class	'Friend interface cBDRS_CSAS606_SICompCnstr
''' <summary>
''' Adds demand parameters alongside capacity ones. Demand values are addressed by RequestName plus
''' DemandName plus Item, while capacity values use only RequestName and Item.
''' </summary>
Friend Class wBDRS_CSAS606_SICompCnstNS
    Inherits cWrapper(Of cBDRS_CSAS606_SICompCnstNS)
    Implements cBDRS_CSAS606_SICompCnstNS
    Private Function GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CSAS606_SICompCnstNS.GetCapacityParam
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' The two string arguments go on in the same order they arrive. Swapping RequestName and
    ''' DemandName at a call site compiles without complaint and is passed through as written.
    ''' </summary>
    Private Function GetDemandParam(ByVal RequestName As String, ByVal DemandName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CSAS606_SICompCnstNS.GetDemandParam
        ' Value is ByRef here as in the capacity getter, so the demand value written by the inner
        ' object reaches the caller's variable.
        Return ObjInner.GetDemandParam(RequestName, DemandName, Item, Value)
    End Function
    Private Function SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CSAS606_SICompCnstNS.SetCapacityParam
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Demand setter. It takes Value ByVal and reports the outcome only through the inner Integer.
    ''' </summary>
    Private Function SetDemandParam(ByVal RequestName As String, ByVal DemandName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CSAS606_SICompCnstNS.SetDemandParam
        Return ObjInner.SetDemandParam(RequestName, DemandName, Item, Value)
    End Function
    ''' <summary>
    ''' Wraps a supplied object; the demand and capacity methods both go to the same ObjInner.
    ''' </summary>
    Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class	'Friend interface cBDRS_CSAS606_SICompCnstNS
''' <summary>
''' Numeric capacity get and set only, with no string or demand members in its interface.
''' </summary>
Friend Class wBDRS_CSAS606_SICompServ
    Inherits cWrapper(Of cBDRS_CSAS606_SICompServ)
    Implements cBDRS_CSAS606_SICompServ
    ''' <summary>
    ''' Forwards the read unchanged. An unknown RequestName is not caught here.
    ''' </summary>
    Private Function GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CSAS606_SICompServ.GetCapacityParam
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CSAS606_SICompServ.SetCapacityParam
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Both constructors defer entirely to cWrapper.
    ''' </summary>
    Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class	'Friend interface cBDRS_CSAS606_SICompServ
''' <summary>
''' Rating variant bound to its own interface. Its members have the same signatures as the class
''' above, so switching between the two changes only the interface a caller must hold.
''' </summary>
Friend Class wBDRS_CSAS606_SICompServRating
    Inherits cWrapper(Of cBDRS_CSAS606_SICompServRating)
    Implements cBDRS_CSAS606_SICompServRating
    ''' <summary>
    ''' Pass-through read. The result and Value come straight from ObjInner.
    ''' </summary>
    Private Function GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CSAS606_SICompServRating.GetCapacityParam
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Pass-through write with the inner Integer returned.
    ''' </summary>
    Private Function SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CSAS606_SICompServRating.SetCapacityParam
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class	'Friend interface cBDRS_CSAS606_SICompServRating
''' <summary>
''' Numeric capacity access only. Calls go to ObjInner without any transformation of name, index or
''' value.
''' </summary>
Friend Class wBDRS_CSAS606_SICompStr
    Inherits cWrapper(Of cBDRS_CSAS606_SICompStr)
    Implements cBDRS_CSAS606_SICompStr
    ''' <summary>
    ''' Item is sent as given, so whether indexing starts at zero or one is defined by the inner
    ''' object.
    ''' </summary>
    Private Function GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CSAS606_SICompStr.GetCapacityParam
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CSAS606_SICompStr.SetCapacityParam
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class	'Friend interface cBDRS_CSAS606_SICompStr
''' <summary>
''' Numeric capacity get and set only, forwarded as received.
''' </summary>
Friend Class wBDRS_CSAS606_SICompStrRating    'Used for strength
    Inherits cWrapper(Of cBDRS_CSAS606_SICompStrRating)
    Implements cBDRS_CSAS606_SICompStrRating
    ''' <summary>
    ''' Unchanged forwarding. An exception from ObjInner surfaces to the caller.
    ''' </summary>
    Private Function GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CSAS606_SICompStrRating.GetCapacityParam
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CSAS606_SICompStrRating.SetCapacityParam
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Object constructor, delegated to the base class with no extra checks.
    ''' </summary>
    Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class	'Friend interface cBDRS_CSAS606_SICompStrRating
''' <summary>
''' Numeric capacity access only. Its interface carries no demand members, unlike the NonStgd class
''' that follows.
''' </summary>
Friend Class wBDRS_CANCSA_S6_06_SteelUCompConstructibility
    Inherits cWrapper(Of cBDRS_CANCSA_S6_06_SteelUCompConstructibility)
    Implements cBDRS_CANCSA_S6_06_SteelUCompConstructibility
    ''' <summary>
    ''' Passes the three arguments straight through and returns the inner status.
    ''' </summary>
    Private Function GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CANCSA_S6_06_SteelUCompConstructibility.GetCapacityParam
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CANCSA_S6_06_SteelUCompConstructibility.SetCapacityParam
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Wraps a given object; all forwarding uses the ObjInner the base class keeps.
    ''' </summary>
    Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class	'Friend interface cBDRS_CANCSA_S6_06_SteelUCompConstructibility
''' <summary>
''' Carries both capacity and demand parameters, with demand values selected by an extra DemandName
''' argument.
''' </summary>
Friend Class wBDRS_CANCSA_S6_06_SteelUCompConstructibilityNonStgd
    Inherits cWrapper(Of cBDRS_CANCSA_S6_06_SteelUCompConstructibilityNonStgd)
    Implements cBDRS_CANCSA_S6_06_SteelUCompConstructibilityNonStgd
    ''' <summary>
    ''' Capacity read by RequestName and Item only; no DemandName takes part.
    ''' </summary>
    Private Function GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CANCSA_S6_06_SteelUCompConstructibilityNonStgd.GetCapacityParam
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Demand read forwards RequestName, DemandName, Item and the ByRef Value in that order.
    ''' </summary>
    Private Function GetDemandParam(ByVal RequestName As String, ByVal DemandName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CANCSA_S6_06_SteelUCompConstructibilityNonStgd.GetDemandParam
        Return ObjInner.GetDemandParam(RequestName, DemandName, Item, Value)
    End Function
    Private Function SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CANCSA_S6_06_SteelUCompConstructibilityNonStgd.SetCapacityParam
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Demand write; the caller's Value stays as it was, and only the Integer reports the result.
    ''' </summary>
    Private Function SetDemandParam(ByVal RequestName As String, ByVal DemandName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CANCSA_S6_06_SteelUCompConstructibilityNonStgd.SetDemandParam
        Return ObjInner.SetDemandParam(RequestName, DemandName, Item, Value)
    End Function
    Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class	'Friend interface cBDRS_CANCSA_S6_06_SteelUCompConstructibilityNonStgd
''' <summary>
''' Numeric capacity get and set only.
''' </summary>
Friend Class wBDRS_CANCSA_S6_06_SteelUCompService
    Inherits cWrapper(Of cBDRS_CANCSA_S6_06_SteelUCompService)
    Implements cBDRS_CANCSA_S6_06_SteelUCompService
    ''' <summary>
    ''' The ByRef Value is passed on without change, and the inner return code is kept.
    ''' </summary>
    Private Function GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CANCSA_S6_06_SteelUCompService.GetCapacityParam
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CANCSA_S6_06_SteelUCompService.SetCapacityParam
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Object constructor; nothing is initialised in this class.
    ''' </summary>
    Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class	'Friend interface cBDRS_CANCSA_S6_06_SteelUCompService
''' <summary>
''' Rating variant limited to numeric capacity access.
''' </summary>
Friend Class wBDRS_CANCSA_S6_06_SteelUCompServiceRating
    Inherits cWrapper(Of cBDRS_CANCSA_S6_06_SteelUCompServiceRating)
    Implements cBDRS_CANCSA_S6_06_SteelUCompServiceRating
    ''' <summary>
    ''' Straight pass-through of name, index and ByRef value.
    ''' </summary>
    Private Function GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CANCSA_S6_06_SteelUCompServiceRating.GetCapacityParam
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CANCSA_S6_06_SteelUCompServiceRating.SetCapacityParam
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class	'Friend interface cBDRS_CANCSA_S6_06_SteelUCompServiceRating
''' <summary>
''' Numeric capacity get and set only, forwarded unchanged.
''' </summary>
Friend Class wBDRS_CANCSA_S6_06_SteelUCompStrength    'Used for strength
    Inherits cWrapper(Of cBDRS_CANCSA_S6_06_SteelUCompStrength)
    Implements cBDRS_CANCSA_S6_06_SteelUCompStrength
    ''' <summary>
    ''' The inner Integer is returned without inspection, so failure handling is left to the caller.
    ''' </summary>
    Private Function GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CANCSA_S6_06_SteelUCompStrength.GetCapacityParam
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CANCSA_S6_06_SteelUCompStrength.SetCapacityParam
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class	'Friend interface cBDRS_CANCSA_S6_06_SteelUCompStrength
''' <summary>
''' Numeric capacity access bound to the Rating interface.
''' </summary>
Friend Class wBDRS_CANCSA_S6_06_SteelUCompStrengthRating    'Used for strength
    Inherits cWrapper(Of cBDRS_CANCSA_S6_06_SteelUCompStrengthRating)
    Implements cBDRS_CANCSA_S6_06_SteelUCompStrengthRating
    ''' <summary>
    ''' Pass-through read; no default is put into Value before the call.
    ''' </summary>
    Private Function GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CANCSA_S6_06_SteelUCompStrengthRating.GetCapacityParam
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CANCSA_S6_06_SteelUCompStrengthRating.SetCapacityParam
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class	'Friend interface cBDRS_CANCSA_S6_06_SteelUCompStrengthRating
''' <summary>
''' Capacity and demand access. Its demand methods share the DemandName convention used by the other
''' demand-capable classes here.
''' </summary>
Friend Class wBDRS_CJ_D62_04_CBoxCrkPrin    'Used for Crack Control
    Inherits cWrapper(Of cBDRS_CJ_D62_04_CBoxCrkPrin)
    Implements cBDRS_CJ_D62_04_CBoxCrkPrin
    Private Function GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CJ_D62_04_CBoxCrkPrin.GetCapacityParam
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Demand read, forwarded with the argument order kept.
    ''' </summary>
    Private Function GetDemandParam(ByVal RequestName As String, ByVal DemandName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CJ_D62_04_CBoxCrkPrin.GetDemandParam
        Return ObjInner.GetDemandParam(RequestName, DemandName, Item, Value)
    End Function
    Private Function SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CJ_D62_04_CBoxCrkPrin.SetCapacityParam
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Demand write; the outcome is known only from the return value.
    ''' </summary>
    Private Function SetDemandParam(ByVal RequestName As String, ByVal DemandName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CJ_D62_04_CBoxCrkPrin.SetDemandParam
        Return ObjInner.SetDemandParam(RequestName, DemandName, Item, Value)
    End Function
    ''' <summary>
    ''' Object constructor forwarded to cWrapper.
    ''' </summary>
    Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class	'Friend interface cBDRS_CJ_D62_04_CBoxCrkPrin

''' <summary>
''' Numeric capacity get and set only, with no demand members.
''' </summary>
Friend Class wBDRS_CJ_D62_04_CBoxCrkWth    'Used for Crack Control
    Inherits cWrapper(Of cBDRS_CJ_D62_04_CBoxCrkWth)
    Implements cBDRS_CJ_D62_04_CBoxCrkWth
    ''' <summary>
    ''' Unchanged forwarding of the capacity read.
    ''' </summary>
    Private Function GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CJ_D62_04_CBoxCrkWth.GetCapacityParam
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CJ_D62_04_CBoxCrkWth.SetCapacityParam
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class	'Friend interface cBDRS_CJ_D62_04_CBoxCrkWth

''' <summary>
''' Offers both capacity and demand parameters, forwarded one for one.
''' </summary>
Friend Class wBDRS_CJ_D62_04_CBoxFlex
    Inherits cWrapper(Of cBDRS_CJ_D62_04_CBoxFlex)
    Implements cBDRS_CJ_D62_04_CBoxFlex
    Private Function GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CJ_D62_04_CBoxFlex.GetCapacityParam
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' DemandName picks which demand's value is read. An unrecognised name is handled, or not, by
    ''' ObjInner.
    ''' </summary>
    Private Function GetDemandParam(ByVal RequestName As String, ByVal DemandName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CJ_D62_04_CBoxFlex.GetDemandParam
        Return ObjInner.GetDemandParam(RequestName, DemandName, Item, Value)
    End Function
    Private Function SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CJ_D62_04_CBoxFlex.SetCapacityParam
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Forwards a demand write without altering any argument.
    ''' </summary>
    Private Function SetDemandParam(ByVal RequestName As String, ByVal DemandName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CJ_D62_04_CBoxFlex.SetDemandParam
        Return ObjInner.SetDemandParam(RequestName, DemandName, Item, Value)
    End Function
    Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class	'Friend interface cBDRS_CJ_D62_04_CBoxFlex

''' <summary>
''' Capacity and demand access with the same four-method shape as the class above.
''' </summary>
Friend Class wBDRS_CJ_D62_04_CBoxPrin
    Inherits cWrapper(Of cBDRS_CJ_D62_04_CBoxPrin)
    Implements cBDRS_CJ_D62_04_CBoxPrin
    Private Function GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CJ_D62_04_CBoxPrin.GetCapacityParam
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Demand read with the ByRef Value passed straight through.
    ''' </summary>
    Private Function GetDemandParam(ByVal RequestName As String, ByVal DemandName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CJ_D62_04_CBoxPrin.GetDemandParam
        Return ObjInner.GetDemandParam(RequestName, DemandName, Item, Value)
    End Function
    Private Function SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CJ_D62_04_CBoxPrin.SetCapacityParam
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Demand write, ByVal Value, inner status returned.
    ''' </summary>
    Private Function SetDemandParam(ByVal RequestName As String, ByVal DemandName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CJ_D62_04_CBoxPrin.SetDemandParam
        Return ObjInner.SetDemandParam(RequestName, DemandName, Item, Value)
    End Function
    Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class	'Friend interface cBDRS_CJ_D62_04_CBoxPrin

''' <summary>
''' Numeric and string capacity access, with no demand members.
''' </summary>
Friend Class wBDRS_CJ_D62_04_CBoxShear
    Inherits cWrapper(Of cBDRS_CJ_D62_04_CBoxShear)
    Implements cBDRS_CJ_D62_04_CBoxShear
    Private Function GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CJ_D62_04_CBoxShear.GetCapacityParam
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' String read for text-valued capacity parameters. Value is ByRef, so the caller's string is
    ''' replaced only if the inner call assigns it.
    ''' </summary>
    Private Function GetCapacityParamString(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As String) As Integer Implements cBDRS_CJ_D62_04_CBoxShear.GetCapacityParamString
        Return ObjInner.GetCapacityParamString(RequestName, Item, Value)
    End Function
    Private Function SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CJ_D62_04_CBoxShear.SetCapacityParam
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' String write, passed on as given, including Nothing.
    ''' </summary>
    Private Function SetCapacityParamString(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As String) As Integer Implements cBDRS_CJ_D62_04_CBoxShear.SetCapacityParamString
        Return ObjInner.SetCapacityParamString(RequestName, Item, Value)
    End Function
    Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class	'Friend interface cBDRS_CJ_D62_04_CBoxShear

''' <summary>
''' Numeric capacity get and set only.
''' </summary>
Friend Class wBDRS_CJ_D62_04_CBoxTdnStr
    Inherits cWrapper(Of cBDRS_CJ_D62_04_CBoxTdnStr)
    Implements cBDRS_CJ_D62_04_CBoxTdnStr
    ''' <summary>
    ''' Pass-through read of one numeric capacity parameter.
    ''' </summary>
    Private Function GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CJ_D62_04_CBoxTdnStr.GetCapacityParam
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CJ_D62_04_CBoxTdnStr.SetCapacityParam
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Object constructor, delegated without additional logic.
    ''' </summary>
    Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class	'Friend interface cBDRS_CJ_D62_04_CBoxTdnStr

#End Region

#Region "Bridge Concrete"

''' <summary>
''' Numeric capacity get and set only; no string or demand forms are exposed.
''' </summary>
Friend Class wBDRS_EUROCODE_CBox2Crack    'Used for Crack Control
    Inherits cWrapper(Of cBDRS_EUROCODE_CBox2Crack)
    Implements cBDRS_EUROCODE_CBox2Crack
    ''' <summary>
    ''' Forwards the read unchanged; the inner Integer is the caller's only status signal.
    ''' </summary>
    Private Function GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_EUROCODE_CBox2Crack.GetCapacityParam
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_EUROCODE_CBox2Crack.SetCapacityParam
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Wraps an existing object through cWrapper.
    ''' </summary>
    Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class	'Friend interface cBDRS_EUROCODE_CBox2Crack

''' <summary>
''' Numeric capacity access only, forwarded one for one.
''' </summary>
Friend Class wBDRS_EUROCODE_CBox2Flex    'Used for Flexure
    Inherits cWrapper(Of cBDRS_EUROCODE_CBox2Flex)
    Implements cBDRS_EUROCODE_CBox2Flex
    ''' <summary>
    ''' Item is passed as received, so its valid range is set by the inner object.
    ''' </summary>
    Private Function GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_EUROCODE_CBox2Flex.GetCapacityParam
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_EUROCODE_CBox2Flex.SetCapacityParam
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class	'Friend interface cBDRS_EUROCODE_CBox2Flex

''' <summary>
''' Numeric and string capacity access. It is the only Bridge Concrete class here, besides
''' wBDRS_EUROCODE_CBoxShr, that exposes string parameters.
''' </summary>
Friend Class wBDRS_EUROCODE_CBox2Shr    'Used for Shear
    Inherits cWrapper(Of cBDRS_EUROCODE_CBox2Shr)
    Implements cBDRS_EUROCODE_CBox2Shr
    Private Function GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_EUROCODE_CBox2Shr.GetCapacityParam
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' String getter with ByRef Value, so a text result written by ObjInner reaches the caller.
    ''' </summary>
    Private Function GetCapacityParamString(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As String) As Integer Implements cBDRS_EUROCODE_CBox2Shr.GetCapacityParamString
        Return ObjInner.GetCapacityParamString(RequestName, Item, Value)
    End Function
    Private Function SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_EUROCODE_CBox2Shr.SetCapacityParam
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' String setter; Value is not changed for the caller.
    ''' </summary>
    Private Function SetCapacityParamString(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As String) As Integer Implements cBDRS_EUROCODE_CBox2Shr.SetCapacityParamString
        Return ObjInner.SetCapacityParamString(RequestName, Item, Value)
    End Function
    Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class	'Friend interface cBDRS_EUROCODE_CBox2Shr

''' <summary>
''' Numeric capacity get and set only.
''' </summary>
Friend Class wBDRS_EUROCODE_CBox2Str    'Used for Strength
    Inherits cWrapper(Of cBDRS_EUROCODE_CBox2Str)
    Implements cBDRS_EUROCODE_CBox2Str
    ''' <summary>
    ''' Unchanged pass-through, including any exception from the inner call.
    ''' </summary>
    Private Function GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_EUROCODE_CBox2Str.GetCapacityParam
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_EUROCODE_CBox2Str.SetCapacityParam
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class	'Friend interface cBDRS_EUROCODE_CBox2Str

''' <summary>
''' Numeric capacity get and set only, bound to its own interface.
''' </summary>
Friend Class wBDRS_EUROCODE_CBoxCrack    'Used for Crack Control
    Inherits cWrapper(Of cBDRS_EUROCODE_CBoxCrack)
    Implements cBDRS_EUROCODE_CBoxCrack
    ''' <summary>
    ''' Straight forwarding of name, index and ByRef value.
    ''' </summary>
    Private Function GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_EUROCODE_CBoxCrack.GetCapacityParam
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_EUROCODE_CBoxCrack.SetCapacityParam
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class	'Friend interface cBDRS_EUROCODE_CBoxCrack

''' <summary>
''' Numeric capacity access only.
''' </summary>
Friend Class wBDRS_EUROCODE_CBoxFlex    'Used for Flexure
    Inherits cWrapper(Of cBDRS_EUROCODE_CBoxFlex)
    Implements cBDRS_EUROCODE_CBoxFlex
    ''' <summary>
    ''' The inner return code is handed back without change.
    ''' </summary>
    Private Function GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_EUROCODE_CBoxFlex.GetCapacityParam
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_EUROCODE_CBoxFlex.SetCapacityParam
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class	'Friend interface cBDRS_EUROCODE_CBoxFlex

''' <summary>
''' Numeric and string capacity access, the same shape as wBDRS_EUROCODE_CBox2Shr but for a
''' different interface.
''' </summary>
Friend Class wBDRS_EUROCODE_CBoxShr    'Used for Shear
    Inherits cWrapper(Of cBDRS_EUROCODE_CBoxShr)
    Implements cBDRS_EUROCODE_CBoxShr
    Private Function GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_EUROCODE_CBoxShr.GetCapacityParam
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' String read; the caller's Value changes only if ObjInner assigns it.
    ''' </summary>
    Private Function GetCapacityParamString(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As String) As Integer Implements cBDRS_EUROCODE_CBoxShr.GetCapacityParamString
        Return ObjInner.GetCapacityParamString(RequestName, Item, Value)
    End Function
    Private Function SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_EUROCODE_CBoxShr.SetCapacityParam
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' String write forwarded as received.
    ''' </summary>
    Private Function SetCapacityParamString(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As String) As Integer Implements cBDRS_EUROCODE_CBoxShr.SetCapacityParamString
        Return ObjInner.SetCapacityParamString(RequestName, Item, Value)
    End Function
    Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class	'Friend interface cBDRS_EUROCODE_CBoxShr

''' <summary>
''' Numeric capacity get and set only.
''' </summary>
Friend Class wBDRS_EUROCODE_CBoxStr    'Used for Strength
    Inherits cWrapper(Of cBDRS_EUROCODE_CBoxStr)
    Implements cBDRS_EUROCODE_CBoxStr
    ''' <summary>
    ''' Pass-through read with no validation of RequestName.
    ''' </summary>
    Private Function GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_EUROCODE_CBoxStr.GetCapacityParam
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_EUROCODE_CBoxStr.SetCapacityParam
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class	'Friend interface cBDRS_EUROCODE_CBoxStr

''' <summary>
''' Numeric capacity access only, with no demand members.
''' </summary>
Friend Class wBDRS_EUROCODE_ConcSlabCrack    'Used for Crack Control
    Inherits cWrapper(Of cBDRS_EUROCODE_ConcSlabCrack)
    Implements cBDRS_EUROCODE_ConcSlabCrack
    ''' <summary>
    ''' Forwards the read and returns the inner status unchanged.
    ''' </summary>
    Private Function GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_EUROCODE_ConcSlabCrack.GetCapacityParam
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_EUROCODE_ConcSlabCrack.SetCapacityParam
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class	'Friend interface cBDRS_EUROCODE_ConcSlabCrack

''' <summary>
''' Numeric capacity get and set only. Like every class above, it relies wholly on cWrapper for
''' ObjInner.
''' </summary>
Friend Class wBDRS_EUROCODE_ConcSlabFlex    'Used for Flexure
    Inherits cWrapper(Of cBDRS_EUROCODE_ConcSlabFlex)
    Implements cBDRS_EUROCODE_ConcSlabFlex
    ''' <summary>
    ''' Pass-through read; Value is written only by the inner call.
    ''' </summary>
    Private Function GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_EUROCODE_ConcSlabFlex.GetCapacityParam
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Pass-through write; the caller's Value is left unchanged.
    ''' </summary>
    Private Function SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_EUROCODE_ConcSlabFlex.SetCapacityParam
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Object-based constructor delegated to the base class.
    ''' </summary>
    Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    ''' <summary>
    ''' Channel-name constructor; resolving the name is left to cWrapper.
    ''' </summary>
    Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class ' wBDRS_EUROCODE_ConcSlabFlex

#End Region

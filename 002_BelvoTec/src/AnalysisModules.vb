''' <summary>
''' Exposes each capacity-check interface through a thin adapter class. Every class here inherits
''' cWrapper, parameterised by the same interface the class implements, and answers each interface
''' call by invoking the same-named method on ObjInner with the arguments unchanged, handing back
''' its Integer result as is. The classes declare no fields, so any state lives in the base or in
''' the inner object. No call here depends on another having run first, so this layer imposes no
''' order on gets and sets. Results travel out through ByRef Value parameters on the Get methods and
''' in through ByVal Value on the Set methods. Classes differ only in which accessor pairs they
''' forward: every class forwards numeric capacity values, some also forward string capacity values,
''' and two forward demand values keyed by an extra DemandName.
''' </summary>
Friend Class wBDRS_AA_L_07_CBoxShearRt
    Inherits cWrapper(Of cBDRS_AA_L_07_CBoxShearRt)
    Implements cBDRS_AA_L_07_CBoxShearRt
    ''' <summary>
    ''' Private plus Implements makes this reachable only through a cBDRS_AA_L_07_CBoxShearRt
    ''' reference, not through the class type itself. Value is handed on by reference, so whatever
    ''' the inner object writes lands directly in the caller's variable. The return code goes back
    ''' without inspection, and with no Try block an exception from the inner call reaches the
    ''' caller unchanged.
    ''' </summary>
    Private Function cBDRS_AA_L_07_CBoxShearRt_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_CBoxShearRt.GetCapacityParam
        Return Me.ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' This is the string counterpart of the numeric getter. RequestName and Item pass straight
    ''' through with no validation here, so an unknown name or an out-of-range Item is judged only
    ''' by the inner object.
    ''' </summary>
    Private Function cBDRS_AA_L_07_CBoxShearRt_GetCapacityParamString(RequestName As String, Item As Integer, ByRef Value As String) As Integer Implements cBDRS_AA_L_07_CBoxShearRt.GetCapacityParamString
        Return Me.ObjInner.GetCapacityParamString(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Value arrives ByVal, so this call cannot alter the caller's variable. Any lasting effect of
    ''' the set exists only in the inner object.
    ''' </summary>
    Private Function cBDRS_AA_L_07_CBoxShearRt_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_CBoxShearRt.SetCapacityParam
        Return Me.ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' This pairs with GetCapacityParamString on the same ObjInner. A write followed by a read of
    ''' the same RequestName and Item returns the stored string only if the inner object keeps it,
    ''' because this class holds no copy.
    ''' </summary>
    Private Function cBDRS_AA_L_07_CBoxShearRt_SetCapacityParamString(RequestName As String, Item As Integer, Value As String) As Integer Implements cBDRS_AA_L_07_CBoxShearRt.SetCapacityParamString
        Return Me.ObjInner.SetCapacityParamString(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' The parameter is typed Object, so the compiler accepts any value here. Whatever check or use
    ''' applies to it is decided in the cWrapper constructor.
    ''' </summary>
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    ''' <summary>
    ''' The compiler chooses between the two constructors by the argument's static type. A String
    ''' variable or literal selects this overload, and so does a bare Nothing, because String is a
    ''' more specific match than Object.
    ''' </summary>
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' This class follows the same four-accessor pass-through as the class above, bound to its own
''' interface. It reads and writes both numeric and string capacity values.
''' </summary>
Friend Class wBDRS_AA_L_07_CSlabServiceRt
    Inherits cWrapper(Of cBDRS_AA_L_07_CSlabServiceRt)
    Implements cBDRS_AA_L_07_CSlabServiceRt
    ''' <summary>
    ''' The Integer result is returned exactly as the inner call produces it, so callers interpret
    ''' status codes themselves. Nothing here converts a result into an exception or alters it.
    ''' </summary>
    Private Function cBDRS_AA_L_07_CSlabServiceRt_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_CSlabServiceRt.GetCapacityParam
        Return Me.ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_CSlabServiceRt_GetCapacityParamString(RequestName As String, Item As Integer, ByRef Value As String) As Integer Implements cBDRS_AA_L_07_CSlabServiceRt.GetCapacityParamString
        ' Because Value is forwarded ByRef, the caller sees whatever string the inner object
        ' assigns. If the inner call leaves Value alone, the caller's variable keeps its prior
        ' contents, including Nothing.
        Return Me.ObjInner.GetCapacityParamString(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_CSlabServiceRt_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_CSlabServiceRt.SetCapacityParam
        ' No range or sign check is applied to Value before forwarding. A zero, negative or NaN
        ' Double reaches the inner object as given.
        Return Me.ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_CSlabServiceRt_SetCapacityParamString(RequestName As String, Item As Integer, Value As String) As Integer Implements cBDRS_AA_L_07_CSlabServiceRt.SetCapacityParamString
        ' No trimming or Nothing handling is applied. An empty string and Nothing both reach the
        ' inner object unaltered, and the inner object decides whether they differ.
        Return Me.ObjInner.SetCapacityParamString(RequestName, Item, Value)
    End Function
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    ''' <summary>
    ''' Passing an object whose variable is declared As String selects this overload rather than the
    ''' Object one, even when the caller meant to pass an existing inner instance.
    ''' </summary>
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' This adapter forwards only the numeric capacity pair. It has no string or demand accessors.
''' </summary>
Friend Class wBDRS_AA_L_07_CTBeamFlex
    Inherits cWrapper(Of cBDRS_AA_L_07_CTBeamFlex)
    Implements cBDRS_AA_L_07_CTBeamFlex
    ''' <summary>
    ''' Get and Set here resolve RequestName and Item against the same ObjInner. A value written
    ''' with SetCapacityParam is visible to a later GetCapacityParam only through the inner object,
    ''' since this class stores nothing.
    ''' </summary>
    Private Function cBDRS_AA_L_07_CTBeamFlex_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_CTBeamFlex.GetCapacityParam
        Return Me.ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_CTBeamFlex_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_CTBeamFlex.SetCapacityParam
        Return Me.ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' This is the Object overload. An existing instance passed in a variable of any declared type
    ''' other than String lands here, even if its runtime value happens to be a String.
    ''' </summary>
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' This numeric-only adapter has the same shape as the class above but binds to a different
''' interface. Inner objects are therefore not interchangeable between the two classes unless they
''' support both interfaces.
''' </summary>
Friend Class wBDRS_AA_L_07_CTBeamFlexRt
    Inherits cWrapper(Of cBDRS_AA_L_07_CTBeamFlexRt)
    Implements cBDRS_AA_L_07_CTBeamFlexRt
    ''' <summary>
    ''' The returned Integer and the ByRef Value come from a single inner call, so both describe the
    ''' same request. This class supplies no default when the inner object leaves Value unset.
    ''' </summary>
    Private Function cBDRS_AA_L_07_CTBeamFlexRt_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_CTBeamFlexRt.GetCapacityParam
        Return Me.ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_CTBeamFlexRt_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_CTBeamFlexRt.SetCapacityParam
        Return Me.ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' This adapter forwards only the numeric capacity getter and setter.
''' </summary>
Friend Class wBDRS_AA_L_07_CTBeamMinBarRt
    Inherits cWrapper(Of cBDRS_AA_L_07_CTBeamMinBarRt)
    Implements cBDRS_AA_L_07_CTBeamMinBarRt
    Private Function cBDRS_AA_L_07_CTBeamMinBarRt_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_CTBeamMinBarRt.GetCapacityParam
        ' The argument order RequestName, Item, Value is preserved exactly. Swapping Item and
        ' Value at a call site would still compile through implicit conversion only if Option
        ' Strict is off, so keep the positions aligned with the interface.
        Return Me.ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_CTBeamMinBarRt_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_CTBeamMinBarRt.SetCapacityParam
        ' The setter's status code is returned untouched. A caller that ignores it cannot tell
        ' whether the inner object accepted the value.
        Return Me.ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' This full four-method adapter reads and writes both numeric and string capacity values for its
''' interface.
''' </summary>
Friend Class wBDRS_AA_L_07_CTBeamServiceRt
    Inherits cWrapper(Of cBDRS_AA_L_07_CTBeamServiceRt)
    Implements cBDRS_AA_L_07_CTBeamServiceRt
    Private Function cBDRS_AA_L_07_CTBeamServiceRt_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_CTBeamServiceRt.GetCapacityParam
        ' This is a one-to-one forward. The Double written by the inner call is the only output
        ' besides the returned code.
        Return Me.ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_CTBeamServiceRt_GetCapacityParamString(RequestName As String, Item As Integer, ByRef Value As String) As Integer Implements cBDRS_AA_L_07_CTBeamServiceRt.GetCapacityParamString
        ' The string result travels back by reference, so even an empty string set by the inner
        ' object overwrites the caller's earlier value.
        Return Me.ObjInner.GetCapacityParamString(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_CTBeamServiceRt_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_CTBeamServiceRt.SetCapacityParam
        Return Me.ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_CTBeamServiceRt_SetCapacityParamString(RequestName As String, Item As Integer, Value As String) As Integer Implements cBDRS_AA_L_07_CTBeamServiceRt.SetCapacityParamString
        ' String writes go to the same inner object as numeric writes. How a string and a numeric
        ' entry under one RequestName interact is up to that object, not this adapter.
        Return Me.ObjInner.SetCapacityParamString(RequestName, Item, Value)
    End Function
    Public Sub New(ByVal objInner As Object)
        ' Both constructors only defer to the base. No forwarding call is valid before
        ' construction finishes, and nothing here adds setup after MyBase.New returns.
        MyBase.New(objInner)
    End Sub
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' This class forwards numeric and string capacity accessors in both directions with no
''' transformation.
''' </summary>
Friend Class wBDRS_AA_L_07_CTBeamShear
    Inherits cWrapper(Of cBDRS_AA_L_07_CTBeamShear)
    Implements cBDRS_AA_L_07_CTBeamShear
    ''' <summary>
    ''' Item is passed as an Integer without bounds checking. Zero or negative indices reach the
    ''' inner object and are rejected or accepted there.
    ''' </summary>
    Private Function cBDRS_AA_L_07_CTBeamShear_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_CTBeamShear.GetCapacityParam
        Return Me.ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_CTBeamShear_GetCapacityParamString(RequestName As String, Item As Integer, ByRef Value As String) As Integer Implements cBDRS_AA_L_07_CTBeamShear.GetCapacityParamString
        ' The shape is identical to the numeric getter except that the ByRef target is a String.
        ' The inner object's assignment is what the caller receives.
        Return Me.ObjInner.GetCapacityParamString(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_CTBeamShear_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_CTBeamShear.SetCapacityParam
        Return Me.ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_CTBeamShear_SetCapacityParamString(RequestName As String, Item As Integer, Value As String) As Integer Implements cBDRS_AA_L_07_CTBeamShear.SetCapacityParamString
        ' RequestName is not normalised, so case or whitespace differences are forwarded verbatim
        ' and matched only by the inner object's rules.
        Return Me.ObjInner.SetCapacityParamString(RequestName, Item, Value)
    End Function
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' This class is another four-method pass-through. Its numeric and string capacity accessors map
''' one-to-one onto the inner interface members of the same names.
''' </summary>
Friend Class wBDRS_AA_L_07_CTBeamShearRt
    Inherits cWrapper(Of cBDRS_AA_L_07_CTBeamShearRt)
    Implements cBDRS_AA_L_07_CTBeamShearRt
    Private Function cBDRS_AA_L_07_CTBeamShearRt_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_CTBeamShearRt.GetCapacityParam
        ' No caching occurs between calls. Two successive gets for the same RequestName and Item
        ' each reach the inner object.
        Return Me.ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_CTBeamShearRt_GetCapacityParamString(RequestName As String, Item As Integer, ByRef Value As String) As Integer Implements cBDRS_AA_L_07_CTBeamShearRt.GetCapacityParamString
        Return Me.ObjInner.GetCapacityParamString(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_CTBeamShearRt_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_CTBeamShearRt.SetCapacityParam
        ' The Double is copied into the call ByVal. Changing the caller's variable after the call
        ' returns has no effect on what was forwarded.
        Return Me.ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_CTBeamShearRt_SetCapacityParamString(RequestName As String, Item As Integer, Value As String) As Integer Implements cBDRS_AA_L_07_CTBeamShearRt.SetCapacityParamString
        Return Me.ObjInner.SetCapacityParamString(RequestName, Item, Value)
    End Function
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Public Sub New(ByVal channelName As String)
        ' Passing Nothing without a type cast selects this overload, not the Object one, because
        ' of overload specificity.
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' This adapter exposes only the numeric capacity pair for its interface.
''' </summary>
Friend Class wBDRS_AA_L_07_CTBeamStress
    Inherits cWrapper(Of cBDRS_AA_L_07_CTBeamStress)
    Implements cBDRS_AA_L_07_CTBeamStress
    ''' <summary>
    ''' An exception thrown by the inner call is not caught here. It propagates straight to whoever
    ''' called through the interface.
    ''' </summary>
    Private Function cBDRS_AA_L_07_CTBeamStress_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_CTBeamStress.GetCapacityParam
        Return Me.ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_CTBeamStress_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_CTBeamStress.SetCapacityParam
        Return Me.ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' This numeric-only adapter has no string or demand accessors.
''' </summary>
Friend Class wBDRS_AA_L_07_PCCompFlex
    Inherits cWrapper(Of cBDRS_AA_L_07_PCCompFlex)
    Implements cBDRS_AA_L_07_PCCompFlex
    ''' <summary>
    ''' Value is shared by reference with the caller for the duration of the inner call. Any write
    ''' the inner object makes, even one followed by a failure code, stays in the caller's variable.
    ''' </summary>
    Private Function cBDRS_AA_L_07_PCCompFlex_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_PCCompFlex.GetCapacityParam
        Return Me.ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_PCCompFlex_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_PCCompFlex.SetCapacityParam
        Return Me.ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' This numeric-only pass-through has the same members as the adapter above.
''' </summary>
Friend Class wBDRS_AA_L_07_PCCFlexRt
    Inherits cWrapper(Of cBDRS_AA_L_07_PCCFlexRt)
    Implements cBDRS_AA_L_07_PCCFlexRt
    Private Function cBDRS_AA_L_07_PCCFlexRt_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_PCCFlexRt.GetCapacityParam
        Return Me.ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_PCCFlexRt_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_PCCFlexRt.SetCapacityParam
        ' The inner setter receives exactly the caller's RequestName, Item and Value. This layer
        ' applies no unit conversion or clamping.
        Return Me.ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' This adapter forwards only numeric capacity get and set.
''' </summary>
Friend Class wBDRS_AA_L_07_PCCMinBarRt
    Inherits cWrapper(Of cBDRS_AA_L_07_PCCMinBarRt)
    Implements cBDRS_AA_L_07_PCCMinBarRt
    Private Function cBDRS_AA_L_07_PCCMinBarRt_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_PCCMinBarRt.GetCapacityParam
        ' This getter performs the whole round trip in one inner call. No second call confirms or
        ' re-reads the value.
        Return Me.ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_PCCMinBarRt_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_PCCMinBarRt.SetCapacityParam
        Return Me.ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' This four-method adapter forwards numeric and string capacity values, read and write.
''' </summary>
Friend Class wBDRS_AA_L_07_PCCompPrincipal
    Inherits cWrapper(Of cBDRS_AA_L_07_PCCompPrincipal)
    Implements cBDRS_AA_L_07_PCCompPrincipal
    Private Function cBDRS_AA_L_07_PCCompPrincipal_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_PCCompPrincipal.GetCapacityParam
        Return Me.ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_PCCompPrincipal_GetCapacityParamString(RequestName As String, Item As Integer, ByRef Value As String) As Integer Implements cBDRS_AA_L_07_PCCompPrincipal.GetCapacityParamString
        ' Setting Value to Nothing before the call and checking it afterwards is the only way for
        ' a caller to see whether the inner object assigned anything. This adapter neither clears
        ' nor initialises it.
        Return Me.ObjInner.GetCapacityParamString(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_PCCompPrincipal_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_PCCompPrincipal.SetCapacityParam
        Return Me.ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_PCCompPrincipal_SetCapacityParamString(RequestName As String, Item As Integer, Value As String) As Integer Implements cBDRS_AA_L_07_PCCompPrincipal.SetCapacityParamString
        ' A string write here does not touch any numeric entry unless the inner object links them.
        Return Me.ObjInner.SetCapacityParamString(RequestName, Item, Value)
    End Function
    Public Sub New(ByVal objInner As Object)
        ' Construction from an existing object keeps that object's identity. Calls made through
        ' this adapter act on the same instance the caller passed in, so any other holder of that
        ' instance sees the same changes.
        MyBase.New(objInner)
    End Sub
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' This is a full pass-through of the numeric and string capacity accessors.
''' </summary>
Friend Class wBDRS_AA_L_07_PCCServiceRt
    Inherits cWrapper(Of cBDRS_AA_L_07_PCCServiceRt)
    Implements cBDRS_AA_L_07_PCCServiceRt
    ''' <summary>
    ''' The status code is forwarded as is. Whether zero means success is defined by the inner
    ''' object, not here.
    ''' </summary>
    Private Function cBDRS_AA_L_07_PCCServiceRt_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_PCCServiceRt.GetCapacityParam
        Return Me.ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_PCCServiceRt_GetCapacityParamString(RequestName As String, Item As Integer, ByRef Value As String) As Integer Implements cBDRS_AA_L_07_PCCServiceRt.GetCapacityParamString
        Return Me.ObjInner.GetCapacityParamString(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_PCCServiceRt_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_PCCServiceRt.SetCapacityParam
        ' No validation of Value happens before forwarding. Infinity and NaN are passed on like
        ' any other Double.
        Return Me.ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_PCCServiceRt_SetCapacityParamString(RequestName As String, Item As Integer, Value As String) As Integer Implements cBDRS_AA_L_07_PCCServiceRt.SetCapacityParamString
        Return Me.ObjInner.SetCapacityParamString(RequestName, Item, Value)
    End Function
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' This class forwards numeric and string capacity values for its interface, four members in total.
''' </summary>
Friend Class wBDRS_AA_L_07_PCCompShear
    Inherits cWrapper(Of cBDRS_AA_L_07_PCCompShear)
    Implements cBDRS_AA_L_07_PCCompShear
    Private Function cBDRS_AA_L_07_PCCompShear_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_PCCompShear.GetCapacityParam
        ' The call goes directly to ObjInner with no guard. If the inner reference is Nothing, the
        ' failure surfaces here as an exception to the caller.
        Return Me.ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_PCCompShear_GetCapacityParamString(RequestName As String, Item As Integer, ByRef Value As String) As Integer Implements cBDRS_AA_L_07_PCCompShear.GetCapacityParamString
        Return Me.ObjInner.GetCapacityParamString(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_PCCompShear_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_PCCompShear.SetCapacityParam
        Return Me.ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_PCCompShear_SetCapacityParamString(RequestName As String, Item As Integer, Value As String) As Integer Implements cBDRS_AA_L_07_PCCompShear.SetCapacityParamString
        ' Empty strings are forwarded, not skipped, so an empty Value still reaches the inner
        ' object as an explicit write.
        Return Me.ObjInner.SetCapacityParamString(RequestName, Item, Value)
    End Function
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' This four-member adapter covers numeric and string capacity accessors in both directions.
''' </summary>
Friend Class wBDRS_AA_L_07_PCCShearRt
    Inherits cWrapper(Of cBDRS_AA_L_07_PCCShearRt)
    Implements cBDRS_AA_L_07_PCCShearRt
    Private Function cBDRS_AA_L_07_PCCShearRt_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_PCCShearRt.GetCapacityParam
        Return Me.ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_PCCShearRt_GetCapacityParamString(RequestName As String, Item As Integer, ByRef Value As String) As Integer Implements cBDRS_AA_L_07_PCCShearRt.GetCapacityParamString
        ' RequestName, Item and the ByRef String are handed on in the same order. The inner
        ' object's string write is the caller's result.
        Return Me.ObjInner.GetCapacityParamString(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_PCCShearRt_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_PCCShearRt.SetCapacityParam
        Return Me.ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_PCCShearRt_SetCapacityParamString(RequestName As String, Item As Integer, Value As String) As Integer Implements cBDRS_AA_L_07_PCCShearRt.SetCapacityParamString
        ' The string is passed ByVal, but strings are immutable, so the inner object cannot change
        ' the caller's text either way.
        Return Me.ObjInner.SetCapacityParamString(RequestName, Item, Value)
    End Function
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' This class forwards only the numeric capacity getter and setter.
''' </summary>
Friend Class wBDRS_AA_L_07_PCCompStress
    Inherits cWrapper(Of cBDRS_AA_L_07_PCCompStress)
    Implements cBDRS_AA_L_07_PCCompStress
    Private Function cBDRS_AA_L_07_PCCompStress_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_PCCompStress.GetCapacityParam
        ' Nothing here distinguishes a missing RequestName from a stored value. Both cases are
        ' reported only through the inner object's return code.
        Return Me.ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_PCCompStress_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_PCCompStress.SetCapacityParam
        Return Me.ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' This adapter has the numeric capacity pair only.
''' </summary>
Friend Class wBDRS_AA_L_07_SICompConstr
    Inherits cWrapper(Of cBDRS_AA_L_07_SICompConstr)
    Implements cBDRS_AA_L_07_SICompConstr
    Private Function cBDRS_AA_L_07_SICompConstr_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_SICompConstr.GetCapacityParam
        Return Me.ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_SICompConstr_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_SICompConstr.SetCapacityParam
        ' The setter call is forwarded once, with no retry on a failing return code.
        Return Me.ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' This class adds demand accessors alongside the numeric capacity pair. They take DemandName
''' between RequestName and Item, and since both leading parameters are String, swapping them still
''' compiles but sends the wrong keys to the inner object.
''' </summary>
Friend Class wBDRS_AA_L_07_SICompConstNS
    Inherits cWrapper(Of cBDRS_AA_L_07_SICompConstNS)
    Implements cBDRS_AA_L_07_SICompConstNS
    ''' <summary>
    ''' The capacity getter keeps the same three-argument shape as in the other adapters. Only the
    ''' demand members take the extra key.
    ''' </summary>
    Private Function cBDRS_AA_L_07_SICompConstNS_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_SICompConstNS.GetCapacityParam
        Return Me.ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_SICompConstNS_GetDemandParam(RequestName As String, DemandName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_SICompConstNS.GetDemandParam
        ' Arguments go to the inner call in declared order: RequestName, DemandName, Item, then
        ' Value by reference. The status code and the written Double both come back untouched.
        Return Me.ObjInner.GetDemandParam(RequestName, DemandName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_SICompConstNS_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_SICompConstNS.SetCapacityParam
        Return Me.ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_SICompConstNS_SetDemandParam(RequestName As String, DemandName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_SICompConstNS.SetDemandParam
        ' This is the setter mirror of GetDemandParam, with Value ByVal. A demand written here is
        ' retrievable only if the inner object keeps it under the same RequestName, DemandName and
        ' Item triple.
        Return Me.ObjInner.SetDemandParam(RequestName, DemandName, Item, Value)
    End Function
    Public Sub New(ByVal objInner As Object)
        ' The inner object passed here must also support the demand members. This constructor
        ' accepts any Object, so any mismatch appears later, if at all, in the base or in the
        ' first demand call.
        MyBase.New(objInner)
    End Sub
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' This numeric-only adapter has no string or demand members.
''' </summary>
Friend Class wBDRS_AA_L_07_SICompFatig
    Inherits cWrapper(Of cBDRS_AA_L_07_SICompFatig)
    Implements cBDRS_AA_L_07_SICompFatig
    Private Function cBDRS_AA_L_07_SICompFatig_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_SICompFatig.GetCapacityParam
        ' The ByRef Value is filled by the inner getter. This class neither initialises nor resets
        ' it.
        Return Me.ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_SICompFatig_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_SICompFatig.SetCapacityParam
        Return Me.ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' This class forwards only numeric capacity values.
''' </summary>
Friend Class wBDRS_AA_L_07_SICompServ
    Inherits cWrapper(Of cBDRS_AA_L_07_SICompServ)
    Implements cBDRS_AA_L_07_SICompServ
    Private Function cBDRS_AA_L_07_SICompServ_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_SICompServ.GetCapacityParam
        Return Me.ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_SICompServ_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_SICompServ.SetCapacityParam
        ' The setter returns the inner object's code unchanged and adds no side effects of its
        ' own.
        Return Me.ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' This adapter forwards the numeric capacity getter and setter only.
''' </summary>
Friend Class wBDRS_AA_L_07_SICompServRt
    Inherits cWrapper(Of cBDRS_AA_L_07_SICompServRt)
    Implements cBDRS_AA_L_07_SICompServRt
    Private Function cBDRS_AA_L_07_SICompServRt_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_SICompServRt.GetCapacityParam
        ' A read here simply passes through. Two adapters wrapping the same inner instance would
        ' see the same values, because neither keeps a copy.
        Return Me.ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_SICompServRt_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_SICompServRt.SetCapacityParam
        Return Me.ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' This class exposes numeric capacity values only.
''' </summary>
Friend Class wBDRS_AA_L_07_SICompStr
    Inherits cWrapper(Of cBDRS_AA_L_07_SICompStr)
    Implements cBDRS_AA_L_07_SICompStr
    Private Function cBDRS_AA_L_07_SICompStr_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_SICompStr.GetCapacityParam
        Return Me.ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_SICompStr_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_SICompStr.SetCapacityParam
        ' Item is forwarded as given. Any indexing base, whether zero or one, is set by the inner
        ' object.
        Return Me.ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' This numeric-only pass-through follows the same two-member pattern.
''' </summary>
Friend Class wBDRS_AA_L_07_SICompStrRt
    Inherits cWrapper(Of cBDRS_AA_L_07_SICompStrRt)
    Implements cBDRS_AA_L_07_SICompStrRt
    Private Function cBDRS_AA_L_07_SICompStrRt_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_SICompStrRt.GetCapacityParam
        ' The caller's Double is overwritten only if the inner call writes it. On an early
        ' failure, the previous value remains.
        Return Me.ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_SICompStrRt_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_SICompStrRt.SetCapacityParam
        Return Me.ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' This adapter has the numeric capacity pair only.
''' </summary>
Friend Class wBDRS_AA_L_07_SINCompServRt
    Inherits cWrapper(Of cBDRS_AA_L_07_SINCompServRt)
    Implements cBDRS_AA_L_07_SINCompServRt
    Private Function cBDRS_AA_L_07_SINCompServRt_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_SINCompServRt.GetCapacityParam
        Return Me.ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_SINCompServRt_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_SINCompServRt.SetCapacityParam
        ' No checks are made before forwarding. The result code is exactly the inner setter's.
        Return Me.ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' This class forwards only numeric capacity get and set.
''' </summary>
Friend Class wBDRS_AA_L_07_SINCompStrRt
    Inherits cWrapper(Of cBDRS_AA_L_07_SINCompStrRt)
    Implements cBDRS_AA_L_07_SINCompStrRt
    Private Function cBDRS_AA_L_07_SINCompStrRt_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_SINCompStrRt.GetCapacityParam
        ' One inner call yields both outputs, the returned code and the ByRef Value.
        Return Me.ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_SINCompStrRt_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_SINCompStrRt.SetCapacityParam
        Return Me.ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Public Sub New(ByVal channelName As String)
        ' The channel-name overload only passes the string to the base. What the name selects is
        ' determined in cWrapper.
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' This numeric-only adapter matches the earlier constructor-related adapter in shape.
''' </summary>
Friend Class wBDRS_AA_L_07_SUCompConstr
    Inherits cWrapper(Of cBDRS_AA_L_07_SUCompConstr)
    Implements cBDRS_AA_L_07_SUCompConstr
    Private Function cBDRS_AA_L_07_SUCompConstr_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_SUCompConstr.GetCapacityParam
        Return Me.ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_SUCompConstr_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_SUCompConstr.SetCapacityParam
        ' Value is forwarded ByVal and is not retained by this class.
        Return Me.ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' This class has the same demand and capacity members as wBDRS_AA_L_07_SICompConstNS, bound to its
''' own interface. DemandName sits between RequestName and Item.
''' </summary>
Friend Class wBDRS_AA_L_07_SUCompConstNS
    Inherits cWrapper(Of cBDRS_AA_L_07_SUCompConstNS)
    Implements cBDRS_AA_L_07_SUCompConstNS
    Private Function cBDRS_AA_L_07_SUCompConstNS_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_SUCompConstNS.GetCapacityParam
        Return Me.ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_SUCompConstNS_GetDemandParam(RequestName As String, DemandName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_SUCompConstNS.GetDemandParam
        ' Both String keys reach the inner object exactly as passed. An empty DemandName is
        ' forwarded, not treated as absent.
        Return Me.ObjInner.GetDemandParam(RequestName, DemandName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_SUCompConstNS_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_SUCompConstNS.SetCapacityParam
        Return Me.ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_SUCompConstNS_SetDemandParam(RequestName As String, DemandName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_SUCompConstNS.SetDemandParam
        ' Writes a demand value through to the inner object. The Integer returned is the inner
        ' setter's status, unmodified.
        Return Me.ObjInner.SetDemandParam(RequestName, DemandName, Item, Value)
    End Function
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' This adapter forwards only the numeric capacity pair.
''' </summary>
Friend Class wBDRS_AA_L_07_SUCompFatig
    Inherits cWrapper(Of cBDRS_AA_L_07_SUCompFatig)
    Implements cBDRS_AA_L_07_SUCompFatig
    Private Function cBDRS_AA_L_07_SUCompFatig_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_SUCompFatig.GetCapacityParam
        ' The Value read back is whatever the inner object supplies, and no scaling is applied
        ' here.
        Return Me.ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_SUCompFatig_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_SUCompFatig.SetCapacityParam
        Return Me.ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' This class has numeric capacity accessors only.
''' </summary>
Friend Class wBDRS_AA_L_07_SUCompServ
    Inherits cWrapper(Of cBDRS_AA_L_07_SUCompServ)
    Implements cBDRS_AA_L_07_SUCompServ
    Private Function cBDRS_AA_L_07_SUCompServ_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_SUCompServ.GetCapacityParam
        Return Me.ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_SUCompServ_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_SUCompServ.SetCapacityParam
        ' A write passes straight through, and no state in this class changes.
        Return Me.ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' This numeric-only adapter has the same two-member structure as the others.
''' </summary>
Friend Class wBDRS_AA_L_07_SUCompServRt
    Inherits cWrapper(Of cBDRS_AA_L_07_SUCompServRt)
    Implements cBDRS_AA_L_07_SUCompServRt
    Private Function cBDRS_AA_L_07_SUCompServRt_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_SUCompServRt.GetCapacityParam
        ' Both the returned code and Value come from the inner object in one call, with nothing
        ' cached between calls.
        Return Me.ObjInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_AA_L_07_SUCompServRt_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_AA_L_07_SUCompServRt.SetCapacityParam
        Return Me.ObjInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub
    Public Sub New(ByVal channelName As String)
        ' As with every class here, a bare Nothing argument resolves to this String overload
        ' rather than the Object one.
        MyBase.New(channelName)
    End Sub
End Class

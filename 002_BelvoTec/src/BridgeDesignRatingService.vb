''' <summary>
''' Adapts each cBDRS interface to an inner object. Every class here derives from cWrapper of the
''' same interface, implements that interface, and relays each call to objInner with the arguments
''' in the order received, returning the inner Integer unchanged. Data goes in through the Set
''' members and comes out through the ByRef Value of the Get members. The classes declare no fields
''' of their own. Every implementation is Private, so callers reach it only through an interface
''' reference. Each class has two constructors, which hand either an existing object or a channel
''' name straight to the base.
''' </summary>
Friend Class wBDRS_IRC2010_SteelUCompService
    Inherits cWrapper(Of cBDRS_IRC2010_SteelUCompService)
    Implements cBDRS_IRC2010_SteelUCompService
    ''' <summary>
    ''' Declared Private but bound by Implements, so this is reachable only through a
    ''' cBDRS_IRC2010_SteelUCompService reference. Value is handed on by reference, so any value
    ''' objInner stores in it is what the caller reads afterwards.
    ''' </summary>
    Private Function cBDRS_IRC2010_SteelUCompService_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_IRC2010_SteelUCompService.GetCapacityParam
        Return objInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' RequestName, Item and Value reach objInner in the order received. Value is passed by value,
    ''' so nothing flows back through the arguments here. The caller learns the outcome only from
    ''' the returned Integer, which this wrapper does not inspect.
    ''' </summary>
    Private Function cBDRS_IRC2010_SteelUCompService_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_IRC2010_SteelUCompService.SetCapacityParam
        Return objInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Hands an already-built object to the cWrapper base as is. Because the parameter is typed
    ''' Object, the compiler accepts any instance here.
    ''' </summary>
    Public Sub New(objInner As Object)
        MyBase.new(objInner)
    End Sub
    ''' <summary>
    ''' Overload resolution picks this constructor whenever the argument's static type is String.
    ''' For example, New("abc") lands here, while New(CObj("abc")) goes to the Object overload
    ''' above.
    ''' </summary>
    Public Sub New(channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' Serves cBDRS_IRC2010_SteelUCompStrength with the same two numeric members as the class above.
''' Neither member changes its arguments, so any rule on RequestName and Item values is whatever
''' objInner enforces.
''' </summary>
Friend Class wBDRS_IRC2010_SteelUCompStrength
    Inherits cWrapper(Of cBDRS_IRC2010_SteelUCompStrength)
    Implements cBDRS_IRC2010_SteelUCompStrength
    ''' <summary>
    ''' The Implements clause ties this method to GetCapacityParam even though its own name differs.
    ''' Renaming this Private function changes nothing for callers, but changing the Implements
    ''' target does.
    ''' </summary>
    Private Function cBDRS_IRC2010_SteelUCompStrength_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_IRC2010_SteelUCompStrength.GetCapacityParam
        Return objInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_IRC2010_SteelUCompStrength_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_IRC2010_SteelUCompStrength.SetCapacityParam
        Return objInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' The class declares no fields, so both constructors leave all setup to cWrapper and add
    ''' nothing after the base call.
    ''' </summary>
    Public Sub New(objInner As Object)
        MyBase.new(objInner)
    End Sub
    Public Sub New(channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' Numeric-only relay for cBDRS_IRC2011_CBox2Flex. Get delivers its answer through the ByRef Value
''' rather than returning it, and the return slot carries only the Integer objInner reports.
''' </summary>
Friend Class wBDRS_IRC2011_CBox2Flex
    Inherits cWrapper(Of cBDRS_IRC2011_CBox2Flex)
    Implements cBDRS_IRC2011_CBox2Flex
    Private Function cBDRS_IRC2011_CBox2Flex_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_IRC2011_CBox2Flex.GetCapacityParam
        Return objInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Whatever Integer objInner returns from a Set is passed straight back. An exception raised by
    ''' objInner escapes this method, since nothing here catches it.
    ''' </summary>
    Private Function cBDRS_IRC2011_CBox2Flex_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_IRC2011_CBox2Flex.SetCapacityParam
        Return objInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(objInner As Object)
        MyBase.new(objInner)
    End Sub
    Public Sub New(channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' Four-member wrapper: alongside the Double pair it relays GetCapacityParamString and
''' SetCapacityParamString. Each member calls the inner method of the same name, so no value is ever
''' converted between number and text here.
''' </summary>
Friend Class wBDRS_IRC2011_CBox2Shr
    Inherits cWrapper(Of cBDRS_IRC2011_CBox2Shr)
    Implements cBDRS_IRC2011_CBox2Shr
    Private Function cBDRS_IRC2011_CBox2Shr_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_IRC2011_CBox2Shr.GetCapacityParam
        Return objInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' The String result arrives through the ByRef Value, just as the Double result does in
    ''' GetCapacityParam. A caller asking for text must use this member, because the numeric Get has
    ''' no String parameter to fill.
    ''' </summary>
    Private Function cBDRS_IRC2011_CBox2Shr_GetCapacityParamString(RequestName As String, Item As Integer, ByRef Value As String) As Integer Implements cBDRS_IRC2011_CBox2Shr.GetCapacityParamString
        Return objInner.GetCapacityParamString(RequestName, Item, Value)
    End Function
    Private Function cBDRS_IRC2011_CBox2Shr_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_IRC2011_CBox2Shr.SetCapacityParam
        Return objInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Text input goes to objInner.SetCapacityParamString untouched, so a Nothing Value reaches the
    ''' inner object exactly as given.
    ''' </summary>
    Private Function cBDRS_IRC2011_CBox2Shr_SetCapacityParamString(RequestName As String, Item As Integer, Value As String) As Integer Implements cBDRS_IRC2011_CBox2Shr.SetCapacityParamString
        Return objInner.SetCapacityParamString(RequestName, Item, Value)
    End Function
    Public Sub New(objInner As Object)
        MyBase.new(objInner)
    End Sub
    ''' <summary>
    ''' Which of the two constructors runs is fixed at compile time by the argument's declared type,
    ''' not by the runtime type of the value it holds.
    ''' </summary>
    Public Sub New(channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' cBDRS_IRC2011_CBox2Str gets only the numeric pair. Each request becomes a single call on
''' objInner and nothing is cached, so repeated Gets with the same RequestName and Item each reach
''' the inner object.
''' </summary>
Friend Class wBDRS_IRC2011_CBox2Str
    Inherits cWrapper(Of cBDRS_IRC2011_CBox2Str)
    Implements cBDRS_IRC2011_CBox2Str
    Private Function cBDRS_IRC2011_CBox2Str_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_IRC2011_CBox2Str.GetCapacityParam
        Return objInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_IRC2011_CBox2Str_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_IRC2011_CBox2Str.SetCapacityParam
        Return objInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(objInner As Object)
        MyBase.new(objInner)
    End Sub
    Public Sub New(channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' Numeric relay for cBDRS_IRC2011_CBoxFlex. Item is an Integer passed through without adjustment,
''' so callers of this wrapper use whatever index base objInner uses.
''' </summary>
Friend Class wBDRS_IRC2011_CBoxFlex
    Inherits cWrapper(Of cBDRS_IRC2011_CBoxFlex)
    Implements cBDRS_IRC2011_CBoxFlex
    Private Function cBDRS_IRC2011_CBoxFlex_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_IRC2011_CBoxFlex.GetCapacityParam
        Return objInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' The wrapper holds no copy of the value written, so a later Get can only return what objInner
    ''' itself keeps.
    ''' </summary>
    Private Function cBDRS_IRC2011_CBoxFlex_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_IRC2011_CBoxFlex.SetCapacityParam
        Return objInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(objInner As Object)
        MyBase.new(objInner)
    End Sub
    Public Sub New(channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' Four-member wrapper for cBDRS_IRC2011_CBoxShr, with numeric and string capacity members
''' forwarded one to one. It matches the cBDRS_IRC2011_CBox2Shr wrapper above member for member and
''' differs only in the interface it serves.
''' </summary>
Friend Class wBDRS_IRC2011_CBoxShr
    Inherits cWrapper(Of cBDRS_IRC2011_CBoxShr)
    Implements cBDRS_IRC2011_CBoxShr
    Private Function cBDRS_IRC2011_CBoxShr_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_IRC2011_CBoxShr.GetCapacityParam
        Return objInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Value is a ByRef String. A caller's variable that already holds text keeps that text unless
    ''' objInner assigns to the parameter.
    ''' </summary>
    Private Function cBDRS_IRC2011_CBoxShr_GetCapacityParamString(RequestName As String, Item As Integer, ByRef Value As String) As Integer Implements cBDRS_IRC2011_CBoxShr.GetCapacityParamString
        Return objInner.GetCapacityParamString(RequestName, Item, Value)
    End Function
    Private Function cBDRS_IRC2011_CBoxShr_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_IRC2011_CBoxShr.SetCapacityParam
        Return objInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Passes RequestName and Item first and Value last, matching the parameter order of the inner
    ''' SetCapacityParamString.
    ''' </summary>
    Private Function cBDRS_IRC2011_CBoxShr_SetCapacityParamString(RequestName As String, Item As Integer, Value As String) As Integer Implements cBDRS_IRC2011_CBoxShr.SetCapacityParamString
        Return objInner.SetCapacityParamString(RequestName, Item, Value)
    End Function
    Public Sub New(objInner As Object)
        MyBase.new(objInner)
    End Sub
    Public Sub New(channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' Two-member numeric relay for cBDRS_IRC2011_CBoxStr. It adds no logic, so any change in how
''' requests are answered comes from objInner's class, not from here.
''' </summary>
Friend Class wBDRS_IRC2011_CBoxStr
    Inherits cWrapper(Of cBDRS_IRC2011_CBoxStr)
    Implements cBDRS_IRC2011_CBoxStr
    Private Function cBDRS_IRC2011_CBoxStr_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_IRC2011_CBoxStr.GetCapacityParam
        Return objInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_IRC2011_CBoxStr_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_IRC2011_CBoxStr.SetCapacityParam
        Return objInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(objInner As Object)
        MyBase.new(objInner)
    End Sub
    Public Sub New(channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' Numeric relay for cBDRS_IRC2011_ConcSlabFlex. Each interface call costs exactly one call on
''' objInner, and the wrapper makes no extra calls of its own.
''' </summary>
Friend Class wBDRS_IRC2011_ConcSlabFlex
    Inherits cWrapper(Of cBDRS_IRC2011_ConcSlabFlex)
    Implements cBDRS_IRC2011_ConcSlabFlex
    Private Function cBDRS_IRC2011_ConcSlabFlex_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_IRC2011_ConcSlabFlex.GetCapacityParam
        Return objInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_IRC2011_ConcSlabFlex_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_IRC2011_ConcSlabFlex.SetCapacityParam
        Return objInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(objInner As Object)
        MyBase.new(objInner)
    End Sub
    Public Sub New(channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' Four members for cBDRS_IRC2011_ConcSlabShr: a Double pair and a String pair. Each is bound by
''' Implements to the interface member of the same name and forwarded to objInner's matching method.
''' </summary>
Friend Class wBDRS_IRC2011_ConcSlabShr
    Inherits cWrapper(Of cBDRS_IRC2011_ConcSlabShr)
    Implements cBDRS_IRC2011_ConcSlabShr
    Private Function cBDRS_IRC2011_ConcSlabShr_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_IRC2011_ConcSlabShr.GetCapacityParam
        Return objInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Fills Value with text by passing the caller's variable straight through. The Integer from
    ''' objInner is returned without being read here.
    ''' </summary>
    Private Function cBDRS_IRC2011_ConcSlabShr_GetCapacityParamString(RequestName As String, Item As Integer, ByRef Value As String) As Integer Implements cBDRS_IRC2011_ConcSlabShr.GetCapacityParamString
        Return objInner.GetCapacityParamString(RequestName, Item, Value)
    End Function
    Private Function cBDRS_IRC2011_ConcSlabShr_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_IRC2011_ConcSlabShr.SetCapacityParam
        Return objInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Text written here is not echoed back. A caller that wants to confirm it must call
    ''' GetCapacityParamString afterwards, which again goes to objInner.
    ''' </summary>
    Private Function cBDRS_IRC2011_ConcSlabShr_SetCapacityParamString(RequestName As String, Item As Integer, Value As String) As Integer Implements cBDRS_IRC2011_ConcSlabShr.SetCapacityParamString
        Return objInner.SetCapacityParamString(RequestName, Item, Value)
    End Function
    Public Sub New(objInner As Object)
        MyBase.new(objInner)
    End Sub
    Public Sub New(channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' Numeric-only relay for cBDRS_IRC2011_ConcSlabStr. Both members take the same RequestName and
''' Item pair and pass it on unchanged.
''' </summary>
Friend Class wBDRS_IRC2011_ConcSlabStr
    Inherits cWrapper(Of cBDRS_IRC2011_ConcSlabStr)
    Implements cBDRS_IRC2011_ConcSlabStr
    Private Function cBDRS_IRC2011_ConcSlabStr_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_IRC2011_ConcSlabStr.GetCapacityParam
        Return objInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_IRC2011_ConcSlabStr_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_IRC2011_ConcSlabStr.SetCapacityParam
        Return objInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(objInner As Object)
        MyBase.new(objInner)
    End Sub
    Public Sub New(channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' Numeric relay for cBDRS_IRC2011_ConcTBeamFlex. The members are Private, so code holding a
''' wBDRS_IRC2011_ConcTBeamFlex variable must cast it to the interface before calling them.
''' </summary>
Friend Class wBDRS_IRC2011_ConcTBeamFlex
    Inherits cWrapper(Of cBDRS_IRC2011_ConcTBeamFlex)
    Implements cBDRS_IRC2011_ConcTBeamFlex
    Private Function cBDRS_IRC2011_ConcTBeamFlex_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_IRC2011_ConcTBeamFlex.GetCapacityParam
        Return objInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_IRC2011_ConcTBeamFlex_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_IRC2011_ConcTBeamFlex.SetCapacityParam
        Return objInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(objInner As Object)
        MyBase.new(objInner)
    End Sub
    Public Sub New(channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' Four-member relay for cBDRS_IRC2011_ConcTBeamShr, with Get and Set in both Double and String
''' forms. No member calls another, so each interface call maps to exactly one inner call.
''' </summary>
Friend Class wBDRS_IRC2011_ConcTBeamShr
    Inherits cWrapper(Of cBDRS_IRC2011_ConcTBeamShr)
    Implements cBDRS_IRC2011_ConcTBeamShr
    Private Function cBDRS_IRC2011_ConcTBeamShr_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_IRC2011_ConcTBeamShr.GetCapacityParam
        Return objInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Text read path: the caller's String variable is passed through by reference, and the Integer
    ''' objInner returns is handed back as is.
    ''' </summary>
    Private Function cBDRS_IRC2011_ConcTBeamShr_GetCapacityParamString(RequestName As String, Item As Integer, ByRef Value As String) As Integer Implements cBDRS_IRC2011_ConcTBeamShr.GetCapacityParamString
        Return objInner.GetCapacityParamString(RequestName, Item, Value)
    End Function
    Private Function cBDRS_IRC2011_ConcTBeamShr_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_IRC2011_ConcTBeamShr.SetCapacityParam
        Return objInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Text write path, with Value passed by value. The caller's variable cannot be reassigned by
    ''' this call.
    ''' </summary>
    Private Function cBDRS_IRC2011_ConcTBeamShr_SetCapacityParamString(RequestName As String, Item As Integer, Value As String) As Integer Implements cBDRS_IRC2011_ConcTBeamShr.SetCapacityParamString
        Return objInner.SetCapacityParamString(RequestName, Item, Value)
    End Function
    Public Sub New(objInner As Object)
        MyBase.new(objInner)
    End Sub
    Public Sub New(channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' Numeric-only relay for cBDRS_IRC2011_ConcTBeamStr. It is built either around an existing object
''' or from a channel name, through the two constructors at its end.
''' </summary>
Friend Class wBDRS_IRC2011_ConcTBeamStr
    Inherits cWrapper(Of cBDRS_IRC2011_ConcTBeamStr)
    Implements cBDRS_IRC2011_ConcTBeamStr
    Private Function cBDRS_IRC2011_ConcTBeamStr_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_IRC2011_ConcTBeamStr.GetCapacityParam
        Return objInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_IRC2011_ConcTBeamStr_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_IRC2011_ConcTBeamStr.SetCapacityParam
        Return objInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(objInner As Object)
        MyBase.new(objInner)
    End Sub
    Public Sub New(channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' Numeric relay for cBDRS_IRC2011_PCCompFlex. A Double such as 1.5 given to Set reaches objInner
''' as 1.5, since no arithmetic or rounding happens in between.
''' </summary>
Friend Class wBDRS_IRC2011_PCCompFlex
    Inherits cWrapper(Of cBDRS_IRC2011_PCCompFlex)
    Implements cBDRS_IRC2011_PCCompFlex
    Private Function cBDRS_IRC2011_PCCompFlex_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_IRC2011_PCCompFlex.GetCapacityParam
        Return objInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_IRC2011_PCCompFlex_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_IRC2011_PCCompFlex.SetCapacityParam
        Return objInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(objInner As Object)
        MyBase.new(objInner)
    End Sub
    Public Sub New(channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' Four-member relay for cBDRS_IRC2011_PCCompShr, pairing the numeric capacity members with their
''' String counterparts. Each member is a single statement that returns objInner's result.
''' </summary>
Friend Class wBDRS_IRC2011_PCCompShr
    Inherits cWrapper(Of cBDRS_IRC2011_PCCompShr)
    Implements cBDRS_IRC2011_PCCompShr
    Private Function cBDRS_IRC2011_PCCompShr_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_IRC2011_PCCompShr.GetCapacityParam
        Return objInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' String read forwarded by reference. If objInner throws, the exception propagates through
    ''' this method, because nothing here catches it.
    ''' </summary>
    Private Function cBDRS_IRC2011_PCCompShr_GetCapacityParamString(RequestName As String, Item As Integer, ByRef Value As String) As Integer Implements cBDRS_IRC2011_PCCompShr.GetCapacityParamString
        Return objInner.GetCapacityParamString(RequestName, Item, Value)
    End Function
    Private Function cBDRS_IRC2011_PCCompShr_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_IRC2011_PCCompShr.SetCapacityParam
        Return objInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' String write forwarded with the arguments in the order received. The Integer objInner
    ''' returns becomes this method's result with no check applied.
    ''' </summary>
    Private Function cBDRS_IRC2011_PCCompShr_SetCapacityParamString(RequestName As String, Item As Integer, Value As String) As Integer Implements cBDRS_IRC2011_PCCompShr.SetCapacityParamString
        Return objInner.SetCapacityParamString(RequestName, Item, Value)
    End Function
    Public Sub New(objInner As Object)
        MyBase.new(objInner)
    End Sub
    Public Sub New(channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' Numeric-only relay for cBDRS_IRC2011_PCCompStr. A class must implement every member of the
''' interfaces it names, so this interface has no members beyond these two.
''' </summary>
Friend Class wBDRS_IRC2011_PCCompStr
    Inherits cWrapper(Of cBDRS_IRC2011_PCCompStr)
    Implements cBDRS_IRC2011_PCCompStr
    Private Function cBDRS_IRC2011_PCCompStr_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_IRC2011_PCCompStr.GetCapacityParam
        Return objInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_IRC2011_PCCompStr_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_IRC2011_PCCompStr.SetCapacityParam
        Return objInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(objInner As Object)
        MyBase.new(objInner)
    End Sub
    Public Sub New(channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' Four members for cBDRS_CJ_D62_04_CBoxCrkStr: capacity Get and Set, plus demand Get and Set. Each
''' demand call carries three keys: RequestName, DemandName and Item.
''' </summary>
Friend Class wBDRS_CJ_D62_04_CBoxCrkStr
    Inherits cWrapper(Of cBDRS_CJ_D62_04_CBoxCrkStr)
    Implements cBDRS_CJ_D62_04_CBoxCrkStr
    Private Function cBDRS_CJ_D62_04_CBoxCrkStr_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CJ_D62_04_CBoxCrkStr.GetCapacityParam
        Return objInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' DemandName sits between RequestName and Item and is forwarded in that same position.
    ''' Swapping the two String arguments here would still compile, but each name would then reach
    ''' the other parameter.
    ''' </summary>
    Private Function cBDRS_CJ_D62_04_CBoxCrkStr_GetDemandParam(RequestName As String, DemandName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CJ_D62_04_CBoxCrkStr.GetDemandParam
        Return objInner.GetDemandParam(RequestName, DemandName, Item, Value)
    End Function
    Private Function cBDRS_CJ_D62_04_CBoxCrkStr_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_CJ_D62_04_CBoxCrkStr.SetCapacityParam
        Return objInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Demand write passes RequestName, DemandName, Item and Value in that order. As with the
    ''' capacity Set, Value is ByVal and only the Integer from objInner comes back.
    ''' </summary>
    Private Function cBDRS_CJ_D62_04_CBoxCrkStr_SetDemandParam(RequestName As String, DemandName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_CJ_D62_04_CBoxCrkStr.SetDemandParam
        Return objInner.SetDemandParam(RequestName, DemandName, Item, Value)
    End Function
    Public Sub New(objInner As Object)
        MyBase.new(objInner)
    End Sub
    ''' <summary>
    ''' Channel-name constructor for this demand-capable wrapper. It differs from the capacity-only
    ''' ones only in the type argument given to cWrapper.
    ''' </summary>
    Public Sub New(channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' Same four-member shape as the class above, for cBDRS_CJ_D62_04_CBoxStress: two capacity members
''' taking RequestName and Item, and two demand members that also take DemandName.
''' </summary>
Friend Class wBDRS_CJ_D62_04_CBoxStress
    Inherits cWrapper(Of cBDRS_CJ_D62_04_CBoxStress)
    Implements cBDRS_CJ_D62_04_CBoxStress
    Private Function cBDRS_CJ_D62_04_CBoxStress_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CJ_D62_04_CBoxStress.GetCapacityParam
        Return objInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Reads a demand value into the caller's ByRef Value. For example, RequestName "a", DemandName
    ''' "b" and Item 0 reach objInner.GetDemandParam as "a", "b", 0, with the caller's variable as
    ''' the fourth argument.
    ''' </summary>
    Private Function cBDRS_CJ_D62_04_CBoxStress_GetDemandParam(RequestName As String, DemandName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CJ_D62_04_CBoxStress.GetDemandParam
        Return objInner.GetDemandParam(RequestName, DemandName, Item, Value)
    End Function
    Private Function cBDRS_CJ_D62_04_CBoxStress_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_CJ_D62_04_CBoxStress.SetCapacityParam
        Return objInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' This class does not link demand writes to capacity values; each kind goes to its own inner
    ''' method.
    ''' </summary>
    Private Function cBDRS_CJ_D62_04_CBoxStress_SetDemandParam(RequestName As String, DemandName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_CJ_D62_04_CBoxStress.SetDemandParam
        Return objInner.SetDemandParam(RequestName, DemandName, Item, Value)
    End Function
    Public Sub New(objInner As Object)
        MyBase.new(objInner)
    End Sub
    Public Sub New(channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' Numeric relay for cBDRS_NZTA_BM_PCSuperTFlex: two Private members that implement the interface
''' explicitly and forward to objInner.
''' </summary>
Friend Class wBDRS_NZTA_BM_PCSuperTFlex
    Inherits cWrapper(Of cBDRS_NZTA_BM_PCSuperTFlex)
    Implements cBDRS_NZTA_BM_PCSuperTFlex
    Private Function cBDRS_NZTA_BM_PCSuperTFlex_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_NZTA_BM_PCSuperTFlex.GetCapacityParam
        Return objInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_NZTA_BM_PCSuperTFlex_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_NZTA_BM_PCSuperTFlex.SetCapacityParam
        Return objInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(objInner As Object)
        MyBase.new(objInner)
    End Sub
    Public Sub New(channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' Four-member relay for cBDRS_NZTA_BM_PCSuperTShear with numeric and String capacity access. Each
''' String member matches its Double twin except for the type of Value.
''' </summary>
Friend Class wBDRS_NZTA_BM_PCSuperTShear
    Inherits cWrapper(Of cBDRS_NZTA_BM_PCSuperTShear)
    Implements cBDRS_NZTA_BM_PCSuperTShear
    Private Function cBDRS_NZTA_BM_PCSuperTShear_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_NZTA_BM_PCSuperTShear.GetCapacityParam
        Return objInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' String Get: the caller's variable goes to objInner by reference, and the returned Integer is
    ''' passed back unread.
    ''' </summary>
    Private Function cBDRS_NZTA_BM_PCSuperTShear_GetCapacityParamString(RequestName As String, Item As Integer, ByRef Value As String) As Integer Implements cBDRS_NZTA_BM_PCSuperTShear.GetCapacityParamString
        Return objInner.GetCapacityParamString(RequestName, Item, Value)
    End Function
    Private Function cBDRS_NZTA_BM_PCSuperTShear_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_NZTA_BM_PCSuperTShear.SetCapacityParam
        Return objInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Value is passed by value, so the caller's String variable cannot be changed by this call.
    ''' </summary>
    Private Function cBDRS_NZTA_BM_PCSuperTShear_SetCapacityParamString(RequestName As String, Item As Integer, Value As String) As Integer Implements cBDRS_NZTA_BM_PCSuperTShear.SetCapacityParamString
        Return objInner.SetCapacityParamString(RequestName, Item, Value)
    End Function
    Public Sub New(objInner As Object)
        MyBase.new(objInner)
    End Sub
    Public Sub New(channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' Numeric-only relay for cBDRS_NZTA_BM_PCSuperTStress. Get and Set each make one call on objInner
''' and leave the wrapper itself unchanged.
''' </summary>
Friend Class wBDRS_NZTA_BM_PCSuperTStress
    Inherits cWrapper(Of cBDRS_NZTA_BM_PCSuperTStress)
    Implements cBDRS_NZTA_BM_PCSuperTStress
    Private Function cBDRS_NZTA_BM_PCSuperTStress_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_NZTA_BM_PCSuperTStress.GetCapacityParam
        Return objInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_NZTA_BM_PCSuperTStress_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_NZTA_BM_PCSuperTStress.SetCapacityParam
        Return objInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(objInner As Object)
        MyBase.new(objInner)
    End Sub
    Public Sub New(channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' Numeric relay for cBDRS_RussianSNiP_CBox2Flexure. The two constructors let it wrap an existing
''' object or be built from a channel name, and the member code is the same either way.
''' </summary>
Friend Class wBDRS_RussianSNiP_CBox2Flexure
    Inherits cWrapper(Of cBDRS_RussianSNiP_CBox2Flexure)
    Implements cBDRS_RussianSNiP_CBox2Flexure
    Private Function cBDRS_RussianSNiP_CBox2Flexure_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_RussianSNiP_CBox2Flexure.GetCapacityParam
        Return objInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_RussianSNiP_CBox2Flexure_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_RussianSNiP_CBox2Flexure.SetCapacityParam
        Return objInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(objInner As Object)
        MyBase.new(objInner)
    End Sub
    Public Sub New(channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' Four-member relay for cBDRS_RussianSNiP_CBox2Shear. Each numeric and string capacity member is
''' bound by Implements and routed to the inner method of the same name.
''' </summary>
Friend Class wBDRS_RussianSNiP_CBox2Shear
    Inherits cWrapper(Of cBDRS_RussianSNiP_CBox2Shear)
    Implements cBDRS_RussianSNiP_CBox2Shear
    Private Function cBDRS_RussianSNiP_CBox2Shear_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_RussianSNiP_CBox2Shear.GetCapacityParam
        Return objInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' String capacity read. A caller expecting a number must use GetCapacityParam instead, since
    ''' this member's Value is a String and nothing here parses it.
    ''' </summary>
    Private Function cBDRS_RussianSNiP_CBox2Shear_GetCapacityParamString(RequestName As String, Item As Integer, ByRef Value As String) As Integer Implements cBDRS_RussianSNiP_CBox2Shear.GetCapacityParamString
        Return objInner.GetCapacityParamString(RequestName, Item, Value)
    End Function
    Private Function cBDRS_RussianSNiP_CBox2Shear_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_RussianSNiP_CBox2Shear.SetCapacityParam
        Return objInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' String capacity write, routed to objInner.SetCapacityParamString with the arguments
    ''' unchanged and returning that call's Integer.
    ''' </summary>
    Private Function cBDRS_RussianSNiP_CBox2Shear_SetCapacityParamString(RequestName As String, Item As Integer, Value As String) As Integer Implements cBDRS_RussianSNiP_CBox2Shear.SetCapacityParamString
        Return objInner.SetCapacityParamString(RequestName, Item, Value)
    End Function
    Public Sub New(objInner As Object)
        MyBase.new(objInner)
    End Sub
    Public Sub New(channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' Numeric-only relay for cBDRS_RussianSNiP_CBox2Stress. Reads fill the ByRef Double, and writes
''' pass it by value.
''' </summary>
Friend Class wBDRS_RussianSNiP_CBox2Stress
    Inherits cWrapper(Of cBDRS_RussianSNiP_CBox2Stress)
    Implements cBDRS_RussianSNiP_CBox2Stress
    Private Function cBDRS_RussianSNiP_CBox2Stress_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_RussianSNiP_CBox2Stress.GetCapacityParam
        Return objInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_RussianSNiP_CBox2Stress_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_RussianSNiP_CBox2Stress.SetCapacityParam
        Return objInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(objInner As Object)
        MyBase.new(objInner)
    End Sub
    Public Sub New(channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' Numeric relay for cBDRS_RussianSNiP_CBoxFlexure. An Item of 0, 1 or any other Integer reaches
''' objInner unchanged, since no bounds are applied here.
''' </summary>
Friend Class wBDRS_RussianSNiP_CBoxFlexure
    Inherits cWrapper(Of cBDRS_RussianSNiP_CBoxFlexure)
    Implements cBDRS_RussianSNiP_CBoxFlexure
    Private Function cBDRS_RussianSNiP_CBoxFlexure_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_RussianSNiP_CBoxFlexure.GetCapacityParam
        Return objInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_RussianSNiP_CBoxFlexure_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_RussianSNiP_CBoxFlexure.SetCapacityParam
        Return objInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(objInner As Object)
        MyBase.new(objInner)
    End Sub
    Public Sub New(channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' Four-member relay for cBDRS_RussianSNiP_CBoxShear, following the same numeric plus string
''' capacity pattern as the other shear wrappers.
''' </summary>
Friend Class wBDRS_RussianSNiP_CBoxShear
    Inherits cWrapper(Of cBDRS_RussianSNiP_CBoxShear)
    Implements cBDRS_RussianSNiP_CBoxShear
    Private Function cBDRS_RussianSNiP_CBoxShear_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_RussianSNiP_CBoxShear.GetCapacityParam
        Return objInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Text read with the caller's String handed on by reference. objInner's Integer result is
    ''' returned as the method's value.
    ''' </summary>
    Private Function cBDRS_RussianSNiP_CBoxShear_GetCapacityParamString(RequestName As String, Item As Integer, ByRef Value As String) As Integer Implements cBDRS_RussianSNiP_CBoxShear.GetCapacityParamString
        Return objInner.GetCapacityParamString(RequestName, Item, Value)
    End Function
    Private Function cBDRS_RussianSNiP_CBoxShear_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_RussianSNiP_CBoxShear.SetCapacityParam
        Return objInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_RussianSNiP_CBoxShear_SetCapacityParamString(RequestName As String, Item As Integer, Value As String) As Integer Implements cBDRS_RussianSNiP_CBoxShear.SetCapacityParamString
        Return objInner.SetCapacityParamString(RequestName, Item, Value)
    End Function
    Public Sub New(objInner As Object)
        MyBase.new(objInner)
    End Sub
    Public Sub New(channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' Numeric-only relay for cBDRS_RussianSNiP_CBoxStress. Its constructors pass their single argument
''' on to the cWrapper base.
''' </summary>
Friend Class wBDRS_RussianSNiP_CBoxStress
    Inherits cWrapper(Of cBDRS_RussianSNiP_CBoxStress)
    Implements cBDRS_RussianSNiP_CBoxStress
    Private Function cBDRS_RussianSNiP_CBoxStress_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_RussianSNiP_CBoxStress.GetCapacityParam
        Return objInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_RussianSNiP_CBoxStress_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_RussianSNiP_CBoxStress.SetCapacityParam
        Return objInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(objInner As Object)
        MyBase.new(objInner)
    End Sub
    Public Sub New(channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' Numeric relay for cBDRS_RussianSNiP_PCCompFlexure. Each member returns objInner's Integer as its
''' own result.
''' </summary>
Friend Class wBDRS_RussianSNiP_PCCompFlexure
    Inherits cWrapper(Of cBDRS_RussianSNiP_PCCompFlexure)
    Implements cBDRS_RussianSNiP_PCCompFlexure
    Private Function cBDRS_RussianSNiP_PCCompFlexure_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_RussianSNiP_PCCompFlexure.GetCapacityParam
        Return objInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    Private Function cBDRS_RussianSNiP_PCCompFlexure_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_RussianSNiP_PCCompFlexure.SetCapacityParam
        Return objInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    Public Sub New(objInner As Object)
        MyBase.new(objInner)
    End Sub
    Public Sub New(channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' Four-member relay for cBDRS_RussianSNiP_PCCompShear, forwarding numeric and string capacity
''' reads and writes one to one.
''' </summary>
Friend Class wBDRS_RussianSNiP_PCCompShear
    Inherits cWrapper(Of cBDRS_RussianSNiP_PCCompShear)
    Implements cBDRS_RussianSNiP_PCCompShear
    Private Function cBDRS_RussianSNiP_PCCompShear_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_RussianSNiP_PCCompShear.GetCapacityParam
        Return objInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Fills the caller's String through objInner.GetCapacityParamString. The wrapper does not look
    ''' at the result before returning it.
    ''' </summary>
    Private Function cBDRS_RussianSNiP_PCCompShear_GetCapacityParamString(RequestName As String, Item As Integer, ByRef Value As String) As Integer Implements cBDRS_RussianSNiP_PCCompShear.GetCapacityParamString
        Return objInner.GetCapacityParamString(RequestName, Item, Value)
    End Function
    Private Function cBDRS_RussianSNiP_PCCompShear_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_RussianSNiP_PCCompShear.SetCapacityParam
        Return objInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Writes text through objInner.SetCapacityParamString, with RequestName, Item and Value in
    ''' that order.
    ''' </summary>
    Private Function cBDRS_RussianSNiP_PCCompShear_SetCapacityParamString(RequestName As String, Item As Integer, Value As String) As Integer Implements cBDRS_RussianSNiP_PCCompShear.SetCapacityParamString
        Return objInner.SetCapacityParamString(RequestName, Item, Value)
    End Function
    Public Sub New(objInner As Object)
        MyBase.new(objInner)
    End Sub
    Public Sub New(channelName As String)
        MyBase.New(channelName)
    End Sub
End Class
''' <summary>
''' Numeric-only relay for cBDRS_RussianSNiP_PCCompStress, with the same two members and two
''' constructors as its siblings.
''' </summary>
Friend Class wBDRS_RussianSNiP_PCCompStress
    Inherits cWrapper(Of cBDRS_RussianSNiP_PCCompStress)
    Implements cBDRS_RussianSNiP_PCCompStress
    ''' <summary>
    ''' Reachable only through a cBDRS_RussianSNiP_PCCompStress reference. Any value objInner stores
    ''' in the ByRef Value is what the caller reads back.
    ''' </summary>
    Private Function cBDRS_RussianSNiP_PCCompStress_GetCapacityParam(RequestName As String, Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_RussianSNiP_PCCompStress.GetCapacityParam
        Return objInner.GetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Set with Value passed by value. The returned Integer comes straight from objInner.
    ''' </summary>
    Private Function cBDRS_RussianSNiP_PCCompStress_SetCapacityParam(RequestName As String, Item As Integer, Value As Double) As Integer Implements cBDRS_RussianSNiP_PCCompStress.SetCapacityParam
        Return objInner.SetCapacityParam(RequestName, Item, Value)
    End Function
    ''' <summary>
    ''' Wraps an existing instance, whatever its runtime type, since the parameter is typed Object.
    ''' </summary>
    Public Sub New(objInner As Object)
        MyBase.new(objInner)
    End Sub
    ''' <summary>
    ''' Chosen over the Object overload when the argument is statically a String. The name goes to
    ''' cWrapper unchanged.
    ''' </summary>
    Public Sub New(channelName As String)
        MyBase.New(channelName)
    End Sub
End Class

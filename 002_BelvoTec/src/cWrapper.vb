''' <summary>
''' Forwards parameter reads and writes from a family of interfaces to an inner object, one class
''' per interface. Each class inherits cWrapper(Of T), with T set to the interface it implements,
''' and passes every call to ObjInner with the same arguments in the same order. The Integer that
''' ObjInner returns comes back unchanged. No class declares fields or adds logic, so control runs
''' from a caller holding the interface reference, through the private implementing method, to
''' ObjInner. Each class has one constructor taking an object and one taking a channel name, and
''' both hand their argument to the base class. Most classes have only the numeric capacity get/set
''' pair; four add string variants and four add demand get/set members keyed by an extra DemandName.
''' </summary>
Class wBDRS_EUROCODE_ConcSlabShr
	Inherits cWrapper(Of cBDRS_EUROCODE_ConcSlabShr)
	Implements cBDRS_EUROCODE_ConcSlabShr

''' <summary>
''' This member is Private and implements an interface method, so it can be called only through a
''' cBDRS_EUROCODE_ConcSlabShr reference, never through the class type. Value is ByRef so that
''' whatever the inner call writes into it reaches the caller.
''' </summary>
Private Function  GetCapacityParam(  RequestName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_EUROCODE_ConcSlabShr.GetCapacityParam 
											' The wrapper adds no check or exception handling, so
											' a failure raised by ObjInner reaches the caller
											' unchanged.
											Return ObjInner.GetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' This is the text counterpart of GetCapacityParam, filling a ByRef String. Only the four Shr
''' classes in this file carry the string pair.
''' </summary>
Private Function  GetCapacityParamString(  RequestName As  String,   Item As  Integer,   ByRef Value As  String) As  Integer Implements cBDRS_EUROCODE_ConcSlabShr.GetCapacityParamString 
											Return ObjInner.GetCapacityParamString( RequestName,   Item,   Value)
End Function
''' <summary>
''' Value is passed ByVal, so the setter cannot change the caller's variable. Item is passed on
''' without a range check, which leaves any bounds rule to ObjInner.
''' </summary>
Private Function  SetCapacityParam(  RequestName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_EUROCODE_ConcSlabShr.SetCapacityParam 
											Return ObjInner.SetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' A Nothing RequestName or Value is handed on as is, with no substitution.
''' </summary>
Private Function  SetCapacityParamString(  RequestName As  String,   Item As  Integer,   Value As  String) As  Integer Implements cBDRS_EUROCODE_ConcSlabShr.SetCapacityParamString 
											Return ObjInner.SetCapacityParamString( RequestName,   Item,   Value)
End Function
	''' <summary>
	''' Takes an inner object typed only as Object and gives it to the base constructor untouched.
	''' </summary>
	Public Sub New(objInner As Object)
		MyBase.New(objInner)
	End Sub
	''' <summary>
	''' The overload is picked by static type. New(Nothing) resolves here rather than to the Object
	''' overload, because String is the more specific parameter type.
	''' </summary>
	Public Sub New(channelName As String)
		MyBase.New(channelName)
	End Sub
End Class
''' <summary>
''' This class has the same delegation shape with only the numeric capacity pair, and no string or
''' demand members.
''' </summary>
Class wBDRS_EUROCODE_ConcSlabStr
	Inherits cWrapper(Of cBDRS_EUROCODE_ConcSlabStr)
	Implements cBDRS_EUROCODE_ConcSlabStr

''' <summary>
''' As a worked trace, a call with RequestName "A" and Item 2 reaches ObjInner as "A" and 2, and the
''' same Value variable is written back.
''' </summary>
Private Function  GetCapacityParam(  RequestName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_EUROCODE_ConcSlabStr.GetCapacityParam 
											Return ObjInner.GetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' The result code is returned as is; this class never interprets it.
''' </summary>
Private Function  SetCapacityParam(  RequestName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_EUROCODE_ConcSlabStr.SetCapacityParam 
											Return ObjInner.SetCapacityParam( RequestName,   Item,   Value)
End Function
	Public Sub New(objInner As Object)
		MyBase.New(objInner)
	End Sub
	''' <summary>
	''' A channel name held in a variable typed Object would bind to the other overload instead, so
	''' the declared type of the argument decides which constructor runs.
	''' </summary>
	Public Sub New(channelName As String)
		MyBase.New(channelName)
	End Sub
End Class
''' <summary>
''' The class keeps no fields, so every value it reports comes from ObjInner.
''' </summary>
Class wBDRS_EUROCODE_ConcSolidCrack
	Inherits cWrapper(Of cBDRS_EUROCODE_ConcSolidCrack)
	Implements cBDRS_EUROCODE_ConcSolidCrack

''' <summary>
''' The forwarding is one call deep, with nothing read or cached before the inner call.
''' </summary>
Private Function  GetCapacityParam(  RequestName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_EUROCODE_ConcSolidCrack.GetCapacityParam 
											Return ObjInner.GetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' The order of RequestName, Item and Value matches the inner call exactly.
''' </summary>
Private Function  SetCapacityParam(  RequestName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_EUROCODE_ConcSolidCrack.SetCapacityParam 
											Return ObjInner.SetCapacityParam( RequestName,   Item,   Value)
End Function
	Public Sub New(objInner As Object)
		MyBase.New(objInner)
	End Sub
	''' <summary>
	''' Because these two constructors are declared, VB generates no parameterless one, so a wrapper
	''' cannot be built without an argument.
	''' </summary>
	Public Sub New(channelName As String)
		MyBase.New(channelName)
	End Sub
End Class
''' <summary>
''' A method added to cBDRS_EUROCODE_ConcSolidFlex would need a matching forwarding method here,
''' because Implements requires every interface member.
''' </summary>
Class wBDRS_EUROCODE_ConcSolidFlex
	Inherits cWrapper(Of cBDRS_EUROCODE_ConcSolidFlex)
	Implements cBDRS_EUROCODE_ConcSolidFlex

''' <summary>
''' The result is whatever ObjInner.GetCapacityParam returns, and Value holds whatever that call
''' left in it.
''' </summary>
Private Function  GetCapacityParam(  RequestName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_EUROCODE_ConcSolidFlex.GetCapacityParam 
											Return ObjInner.GetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' Nothing is stored locally, so a later GetCapacityParam sees the change only through ObjInner.
''' </summary>
Private Function  SetCapacityParam(  RequestName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_EUROCODE_ConcSolidFlex.SetCapacityParam 
											Return ObjInner.SetCapacityParam( RequestName,   Item,   Value)
End Function
	Public Sub New(objInner As Object)
		MyBase.New(objInner)
	End Sub
	''' <summary>
	''' The channel name reaches the base class unaltered.
	''' </summary>
	Public Sub New(channelName As String)
		MyBase.New(channelName)
	End Sub
End Class
''' <summary>
''' This class is one of four that exchange both Double and String values under a RequestName and
''' Item.
''' </summary>
Class wBDRS_EUROCODE_ConcSolidShr
	Inherits cWrapper(Of cBDRS_EUROCODE_ConcSolidShr)
	Implements cBDRS_EUROCODE_ConcSolidShr

Private Function  GetCapacityParam(  RequestName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_EUROCODE_ConcSolidShr.GetCapacityParam 
											Return ObjInner.GetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' If the inner call leaves Value unassigned, the caller's string keeps whatever it held before the
''' call.
''' </summary>
Private Function  GetCapacityParamString(  RequestName As  String,   Item As  Integer,   ByRef Value As  String) As  Integer Implements cBDRS_EUROCODE_ConcSolidShr.GetCapacityParamString 
											Return ObjInner.GetCapacityParamString( RequestName,   Item,   Value)
End Function
''' <summary>
''' The numeric setter sits beside the string one; choosing between them is up to the caller.
''' </summary>
Private Function  SetCapacityParam(  RequestName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_EUROCODE_ConcSolidShr.SetCapacityParam 
											Return ObjInner.SetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' The string setter passes Value ByVal, so the caller's string is never replaced.
''' </summary>
Private Function  SetCapacityParamString(  RequestName As  String,   Item As  Integer,   Value As  String) As  Integer Implements cBDRS_EUROCODE_ConcSolidShr.SetCapacityParamString 
											Return ObjInner.SetCapacityParamString( RequestName,   Item,   Value)
End Function
	Public Sub New(objInner As Object)
		MyBase.New(objInner)
	End Sub
	Public Sub New(channelName As String)
		' This constructor has the same channel-name path as the other classes.
		MyBase.New(channelName)
	End Sub
End Class
''' <summary>
''' The numeric-only pair again, bound to cBDRS_EUROCODE_ConcSolidStr.
''' </summary>
Class wBDRS_EUROCODE_ConcSolidStr
	Inherits cWrapper(Of cBDRS_EUROCODE_ConcSolidStr)
	Implements cBDRS_EUROCODE_ConcSolidStr

''' <summary>
''' A negative or zero Item goes to ObjInner exactly as given.
''' </summary>
Private Function  GetCapacityParam(  RequestName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_EUROCODE_ConcSolidStr.GetCapacityParam 
											Return ObjInner.GetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' The return code travels back without being logged or translated.
''' </summary>
Private Function  SetCapacityParam(  RequestName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_EUROCODE_ConcSolidStr.SetCapacityParam 
											Return ObjInner.SetCapacityParam( RequestName,   Item,   Value)
End Function
	Public Sub New(objInner As Object)
		MyBase.New(objInner)
	End Sub
	Public Sub New(channelName As String)
		' The argument goes to MyBase.New before any other code in the class can run.
		MyBase.New(channelName)
	End Sub
End Class
''' <summary>
''' This class opens the ConTBeam group, which has the same two-member numeric shape.
''' </summary>
Class wBDRS_EUROCODE_ConTBeamCrack
	Inherits cWrapper(Of cBDRS_EUROCODE_ConTBeamCrack)
	Implements cBDRS_EUROCODE_ConTBeamCrack

''' <summary>
''' Private visibility keeps this method off the class's own public surface.
''' </summary>
Private Function  GetCapacityParam(  RequestName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_EUROCODE_ConTBeamCrack.GetCapacityParam 
											Return ObjInner.GetCapacityParam( RequestName,   Item,   Value)
End Function
Private Function  SetCapacityParam(  RequestName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_EUROCODE_ConTBeamCrack.SetCapacityParam 
											Return ObjInner.SetCapacityParam( RequestName,   Item,   Value)
End Function
	''' <summary>
	''' Whatever object is passed becomes the base class's concern from here on.
	''' </summary>
	Public Sub New(objInner As Object)
		MyBase.New(objInner)
	End Sub
	Public Sub New(channelName As String)
		MyBase.New(channelName)
	End Sub
End Class
''' <summary>
''' This class forwards to ObjInner for cBDRS_EUROCODE_ConTBeamFlex.
''' </summary>
Class wBDRS_EUROCODE_ConTBeamFlex
	Inherits cWrapper(Of cBDRS_EUROCODE_ConTBeamFlex)
	Implements cBDRS_EUROCODE_ConTBeamFlex

''' <summary>
''' RequestName is not trimmed or case-folded here.
''' </summary>
Private Function  GetCapacityParam(  RequestName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_EUROCODE_ConTBeamFlex.GetCapacityParam 
											Return ObjInner.GetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' The Double passes through with no rounding or unit conversion.
''' </summary>
Private Function  SetCapacityParam(  RequestName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_EUROCODE_ConTBeamFlex.SetCapacityParam 
											Return ObjInner.SetCapacityParam( RequestName,   Item,   Value)
End Function
	Public Sub New(objInner As Object)
		MyBase.New(objInner)
	End Sub
	Public Sub New(channelName As String)
		MyBase.New(channelName)
	End Sub
End Class
''' <summary>
''' This is the third class with string members, matching the Shr naming pattern seen above.
''' </summary>
Class wBDRS_EUROCODE_ConTBeamShr
	Inherits cWrapper(Of cBDRS_EUROCODE_ConTBeamShr)
	Implements cBDRS_EUROCODE_ConTBeamShr

Private Function  GetCapacityParam(  RequestName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_EUROCODE_ConTBeamShr.GetCapacityParam 
											Return ObjInner.GetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' The ByRef String is passed straight to the inner call, so its write reaches the caller.
''' </summary>
Private Function  GetCapacityParamString(  RequestName As  String,   Item As  Integer,   ByRef Value As  String) As  Integer Implements cBDRS_EUROCODE_ConTBeamShr.GetCapacityParamString 
											Return ObjInner.GetCapacityParamString( RequestName,   Item,   Value)
End Function
Private Function  SetCapacityParam(  RequestName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_EUROCODE_ConTBeamShr.SetCapacityParam 
											Return ObjInner.SetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' A text value goes on to ObjInner under the same RequestName and Item scheme.
''' </summary>
Private Function  SetCapacityParamString(  RequestName As  String,   Item As  Integer,   Value As  String) As  Integer Implements cBDRS_EUROCODE_ConTBeamShr.SetCapacityParamString 
											Return ObjInner.SetCapacityParamString( RequestName,   Item,   Value)
End Function
	Public Sub New(objInner As Object)
		MyBase.New(objInner)
	End Sub
	Public Sub New(channelName As String)
		' The channel name is handed to the base class as is.
		MyBase.New(channelName)
	End Sub
End Class
''' <summary>
''' This class implements only the numeric pair for cBDRS_EUROCODE_ConTBeamStr.
''' </summary>
Class wBDRS_EUROCODE_ConTBeamStr
	Inherits cWrapper(Of cBDRS_EUROCODE_ConTBeamStr)
	Implements cBDRS_EUROCODE_ConTBeamStr

Private Function  GetCapacityParam(  RequestName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_EUROCODE_ConTBeamStr.GetCapacityParam 
											Return ObjInner.GetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' The Integer result is surfaced exactly as received.
''' </summary>
Private Function  SetCapacityParam(  RequestName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_EUROCODE_ConTBeamStr.SetCapacityParam 
											Return ObjInner.SetCapacityParam( RequestName,   Item,   Value)
End Function
	Public Sub New(objInner As Object)
		MyBase.New(objInner)
	End Sub
	Public Sub New(channelName As String)
		MyBase.New(channelName)
	End Sub
End Class
''' <summary>
''' This class starts the PCComp group and forwards only the numeric pair.
''' </summary>
Class wBDRS_EUROCODE_PCCompCrack
	Inherits cWrapper(Of cBDRS_EUROCODE_PCCompCrack)
	Implements cBDRS_EUROCODE_PCCompCrack

Private Function  GetCapacityParam(  RequestName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_EUROCODE_PCCompCrack.GetCapacityParam 
											Return ObjInner.GetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' Any inner exception propagates, because the setter has no Try block.
''' </summary>
Private Function  SetCapacityParam(  RequestName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_EUROCODE_PCCompCrack.SetCapacityParam 
											Return ObjInner.SetCapacityParam( RequestName,   Item,   Value)
End Function
	Public Sub New(objInner As Object)
		MyBase.New(objInner)
	End Sub
	Public Sub New(channelName As String)
		MyBase.New(channelName)
	End Sub
End Class
''' <summary>
''' The numeric pair is delegated to ObjInner without any state of the class's own.
''' </summary>
Class wBDRS_EUROCODE_PCCompFlex
	Inherits cWrapper(Of cBDRS_EUROCODE_PCCompFlex)
	Implements cBDRS_EUROCODE_PCCompFlex

''' <summary>
''' Value may still be unset when the inner call returns; nothing here initialises it.
''' </summary>
Private Function  GetCapacityParam(  RequestName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_EUROCODE_PCCompFlex.GetCapacityParam 
											Return ObjInner.GetCapacityParam( RequestName,   Item,   Value)
End Function
Private Function  SetCapacityParam(  RequestName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_EUROCODE_PCCompFlex.SetCapacityParam 
											Return ObjInner.SetCapacityParam( RequestName,   Item,   Value)
End Function
	Public Sub New(objInner As Object)
		MyBase.New(objInner)
	End Sub
	Public Sub New(channelName As String)
		MyBase.New(channelName)
	End Sub
End Class
''' <summary>
''' This is the last class in the file with string capacity members.
''' </summary>
Class wBDRS_EUROCODE_PCCompShr
	Inherits cWrapper(Of cBDRS_EUROCODE_PCCompShr)
	Implements cBDRS_EUROCODE_PCCompShr

Private Function  GetCapacityParam(  RequestName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_EUROCODE_PCCompShr.GetCapacityParam 
											Return ObjInner.GetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' The string getter keeps the same argument order as its numeric sibling.
''' </summary>
Private Function  GetCapacityParamString(  RequestName As  String,   Item As  Integer,   ByRef Value As  String) As  Integer Implements cBDRS_EUROCODE_PCCompShr.GetCapacityParamString 
											Return ObjInner.GetCapacityParamString( RequestName,   Item,   Value)
End Function
Private Function  SetCapacityParam(  RequestName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_EUROCODE_PCCompShr.SetCapacityParam 
											Return ObjInner.SetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' A Nothing Value is forwarded, not swapped for another string.
''' </summary>
Private Function  SetCapacityParamString(  RequestName As  String,   Item As  Integer,   Value As  String) As  Integer Implements cBDRS_EUROCODE_PCCompShr.SetCapacityParamString 
											Return ObjInner.SetCapacityParamString( RequestName,   Item,   Value)
End Function
	Public Sub New(objInner As Object)
		MyBase.New(objInner)
	End Sub
	Public Sub New(channelName As String)
		MyBase.New(channelName)
	End Sub
End Class
''' <summary>
''' This class implements the numeric pair only.
''' </summary>
Class wBDRS_EUROCODE_PCCompStr
	Inherits cWrapper(Of cBDRS_EUROCODE_PCCompStr)
	Implements cBDRS_EUROCODE_PCCompStr

Private Function  GetCapacityParam(  RequestName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_EUROCODE_PCCompStr.GetCapacityParam 
											Return ObjInner.GetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' Item is not checked against any count here.
''' </summary>
Private Function  SetCapacityParam(  RequestName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_EUROCODE_PCCompStr.SetCapacityParam 
											Return ObjInner.SetCapacityParam( RequestName,   Item,   Value)
End Function
	Public Sub New(objInner As Object)
		MyBase.New(objInner)
	End Sub
	Public Sub New(channelName As String)
		MyBase.New(channelName)
	End Sub
End Class
''' <summary>
''' The SI group begins here; this class has the plain numeric capacity pair.
''' </summary>
Class wBDRS_EUROCODE_SICmpCnstr
	Inherits cWrapper(Of cBDRS_EUROCODE_SICmpCnstr)
	Implements cBDRS_EUROCODE_SICmpCnstr

Private Function  GetCapacityParam(  RequestName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_EUROCODE_SICmpCnstr.GetCapacityParam 
											Return ObjInner.GetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' The result code is neither compared nor acted on.
''' </summary>
Private Function  SetCapacityParam(  RequestName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_EUROCODE_SICmpCnstr.SetCapacityParam 
											Return ObjInner.SetCapacityParam( RequestName,   Item,   Value)
End Function
	Public Sub New(objInner As Object)
		MyBase.New(objInner)
	End Sub
	Public Sub New(channelName As String)
		MyBase.New(channelName)
	End Sub
End Class
''' <summary>
''' This is the first class with demand members, which add a DemandName beside RequestName.
''' </summary>
Class wBDRS_EUROCODE_SICmpCnstNS
	Inherits cWrapper(Of cBDRS_EUROCODE_SICmpCnstNS)
	Implements cBDRS_EUROCODE_SICmpCnstNS

Private Function  GetCapacityParam(  RequestName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_EUROCODE_SICmpCnstNS.GetCapacityParam 
											Return ObjInner.GetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' RequestName and DemandName are both String, so swapping them still compiles but passes them to
''' ObjInner in the wrong slots.
''' </summary>
Private Function  GetDemandParam(  RequestName As  String,   DemandName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_EUROCODE_SICmpCnstNS.GetDemandParam 
											Return ObjInner.GetDemandParam( RequestName,   DemandName,   Item,   Value)
End Function
Private Function  SetCapacityParam(  RequestName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_EUROCODE_SICmpCnstNS.SetCapacityParam 
											Return ObjInner.SetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' The setter takes the same four-part key plus a ByVal Double, and the caller's Value stays
''' untouched.
''' </summary>
Private Function  SetDemandParam(  RequestName As  String,   DemandName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_EUROCODE_SICmpCnstNS.SetDemandParam 
											Return ObjInner.SetDemandParam( RequestName,   DemandName,   Item,   Value)
End Function
	Public Sub New(objInner As Object)
		MyBase.New(objInner)
	End Sub
	Public Sub New(channelName As String)
		' This constructor follows the same channel-name path as every other class.
		MyBase.New(channelName)
	End Sub
End Class
''' <summary>
''' This class has numeric capacity members only, with no demand pair.
''' </summary>
Class wBDRS_EUROCODE_SICompServ
	Inherits cWrapper(Of cBDRS_EUROCODE_SICompServ)
	Implements cBDRS_EUROCODE_SICompServ

Private Function  GetCapacityParam(  RequestName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_EUROCODE_SICompServ.GetCapacityParam 
											Return ObjInner.GetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' The setter is forwarded unchanged.
''' </summary>
Private Function  SetCapacityParam(  RequestName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_EUROCODE_SICompServ.SetCapacityParam 
											Return ObjInner.SetCapacityParam( RequestName,   Item,   Value)
End Function
	Public Sub New(objInner As Object)
		MyBase.New(objInner)
	End Sub
	Public Sub New(channelName As String)
		MyBase.New(channelName)
	End Sub
End Class
''' <summary>
''' This class wraps cBDRS_EUROCODE_SICompSrvRb with the two numeric members.
''' </summary>
Class wBDRS_EUROCODE_SICompSrvRb
	Inherits cWrapper(Of cBDRS_EUROCODE_SICompSrvRb)
	Implements cBDRS_EUROCODE_SICompSrvRb

Private Function  GetCapacityParam(  RequestName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_EUROCODE_SICompSrvRb.GetCapacityParam 
											Return ObjInner.GetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' The result is ObjInner's return code, returned as is.
''' </summary>
Private Function  SetCapacityParam(  RequestName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_EUROCODE_SICompSrvRb.SetCapacityParam 
											Return ObjInner.SetCapacityParam( RequestName,   Item,   Value)
End Function
	Public Sub New(objInner As Object)
		MyBase.New(objInner)
	End Sub
	Public Sub New(channelName As String)
		MyBase.New(channelName)
	End Sub
End Class
''' <summary>
''' This is the last SI class, with only the numeric pair.
''' </summary>
Class wBDRS_EUROCODE_SICompUlt
	Inherits cWrapper(Of cBDRS_EUROCODE_SICompUlt)
	Implements cBDRS_EUROCODE_SICompUlt

Private Function  GetCapacityParam(  RequestName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_EUROCODE_SICompUlt.GetCapacityParam 
											Return ObjInner.GetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' The Double value is passed without validation.
''' </summary>
Private Function  SetCapacityParam(  RequestName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_EUROCODE_SICompUlt.SetCapacityParam 
											Return ObjInner.SetCapacityParam( RequestName,   Item,   Value)
End Function
	Public Sub New(objInner As Object)
		MyBase.New(objInner)
	End Sub
	Public Sub New(channelName As String)
		MyBase.New(channelName)
	End Sub
End Class
''' <summary>
''' The SteelUComp group begins here; this class forwards the numeric pair.
''' </summary>
Class wBDRS_EUROCODE_SteelUCompConstructibility
	Inherits cWrapper(Of cBDRS_EUROCODE_SteelUCompConstructibility)
	Implements cBDRS_EUROCODE_SteelUCompConstructibility

Private Function  GetCapacityParam(  RequestName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_EUROCODE_SteelUCompConstructibility.GetCapacityParam 
											Return ObjInner.GetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' The order of arguments is preserved exactly.
''' </summary>
Private Function  SetCapacityParam(  RequestName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_EUROCODE_SteelUCompConstructibility.SetCapacityParam 
											Return ObjInner.SetCapacityParam( RequestName,   Item,   Value)
End Function
	Public Sub New(objInner As Object)
		MyBase.New(objInner)
	End Sub
	Public Sub New(channelName As String)
		MyBase.New(channelName)
	End Sub
End Class
''' <summary>
''' This is the second class with demand members, under the EUROCODE prefix.
''' </summary>
Class wBDRS_EUROCODE_SteelUCompConstructibilityNonStgd
	Inherits cWrapper(Of cBDRS_EUROCODE_SteelUCompConstructibilityNonStgd)
	Implements cBDRS_EUROCODE_SteelUCompConstructibilityNonStgd

Private Function  GetCapacityParam(  RequestName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_EUROCODE_SteelUCompConstructibilityNonStgd.GetCapacityParam 
											Return ObjInner.GetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' The ByRef Double receives what the inner demand read wrote.
''' </summary>
Private Function  GetDemandParam(  RequestName As  String,   DemandName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_EUROCODE_SteelUCompConstructibilityNonStgd.GetDemandParam 
											Return ObjInner.GetDemandParam( RequestName,   DemandName,   Item,   Value)
End Function
Private Function  SetCapacityParam(  RequestName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_EUROCODE_SteelUCompConstructibilityNonStgd.SetCapacityParam 
											Return ObjInner.SetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' DemandName is passed between RequestName and Item, as in every demand call here.
''' </summary>
Private Function  SetDemandParam(  RequestName As  String,   DemandName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_EUROCODE_SteelUCompConstructibilityNonStgd.SetDemandParam 
											Return ObjInner.SetDemandParam( RequestName,   DemandName,   Item,   Value)
End Function
	Public Sub New(objInner As Object)
		MyBase.New(objInner)
	End Sub
	Public Sub New(channelName As String)
		MyBase.New(channelName)
	End Sub
End Class
''' <summary>
''' This class has numeric capacity members only.
''' </summary>
Class wBDRS_EUROCODE_SteelUCompService
	Inherits cWrapper(Of cBDRS_EUROCODE_SteelUCompService)
	Implements cBDRS_EUROCODE_SteelUCompService

Private Function  GetCapacityParam(  RequestName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_EUROCODE_SteelUCompService.GetCapacityParam 
											Return ObjInner.GetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' Any failure surfaces only through the return code or an exception from ObjInner.
''' </summary>
Private Function  SetCapacityParam(  RequestName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_EUROCODE_SteelUCompService.SetCapacityParam 
											Return ObjInner.SetCapacityParam( RequestName,   Item,   Value)
End Function
	Public Sub New(objInner As Object)
		MyBase.New(objInner)
	End Sub
	Public Sub New(channelName As String)
		MyBase.New(channelName)
	End Sub
End Class
''' <summary>
''' This class is the same delegation pair, for the Rebar variant of the service interface.
''' </summary>
Class wBDRS_EUROCODE_SteelUCompServiceRebar
	Inherits cWrapper(Of cBDRS_EUROCODE_SteelUCompServiceRebar)
	Implements cBDRS_EUROCODE_SteelUCompServiceRebar

Private Function  GetCapacityParam(  RequestName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_EUROCODE_SteelUCompServiceRebar.GetCapacityParam 
											Return ObjInner.GetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' The setter forwards its three arguments unchanged.
''' </summary>
Private Function  SetCapacityParam(  RequestName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_EUROCODE_SteelUCompServiceRebar.SetCapacityParam 
											Return ObjInner.SetCapacityParam( RequestName,   Item,   Value)
End Function
	Public Sub New(objInner As Object)
		MyBase.New(objInner)
	End Sub
	Public Sub New(channelName As String)
		MyBase.New(channelName)
	End Sub
End Class
''' <summary>
''' This is the last EUROCODE class, forwarding only the numeric pair.
''' </summary>
Class wBDRS_EUROCODE_SteelUCompUltimate
	Inherits cWrapper(Of cBDRS_EUROCODE_SteelUCompUltimate)
	Implements cBDRS_EUROCODE_SteelUCompUltimate

Private Function  GetCapacityParam(  RequestName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_EUROCODE_SteelUCompUltimate.GetCapacityParam 
											Return ObjInner.GetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' No local state is updated before or after the inner call.
''' </summary>
Private Function  SetCapacityParam(  RequestName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_EUROCODE_SteelUCompUltimate.SetCapacityParam 
											Return ObjInner.SetCapacityParam( RequestName,   Item,   Value)
End Function
	Public Sub New(objInner As Object)
		MyBase.New(objInner)
	End Sub
	Public Sub New(channelName As String)
		MyBase.New(channelName)
	End Sub
End Class
''' <summary>
''' The IRC2010 classes start here, using the same wrapper pattern.
''' </summary>
Class wBDRS_IRC2010_SteelICompConstructibility
	Inherits cWrapper(Of cBDRS_IRC2010_SteelICompConstructibility)
	Implements cBDRS_IRC2010_SteelICompConstructibility

Private Function  GetCapacityParam(  RequestName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_IRC2010_SteelICompConstructibility.GetCapacityParam 
											Return ObjInner.GetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' The result code passes through without interpretation.
''' </summary>
Private Function  SetCapacityParam(  RequestName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_IRC2010_SteelICompConstructibility.SetCapacityParam 
											Return ObjInner.SetCapacityParam( RequestName,   Item,   Value)
End Function
	Public Sub New(objInner As Object)
		MyBase.New(objInner)
	End Sub
	Public Sub New(channelName As String)
		MyBase.New(channelName)
	End Sub
End Class
''' <summary>
''' This is the third class with demand members, this time for a SteelIComp interface.
''' </summary>
Class wBDRS_IRC2010_SteelICompConstructibilityNonStgd
	Inherits cWrapper(Of cBDRS_IRC2010_SteelICompConstructibilityNonStgd)
	Implements cBDRS_IRC2010_SteelICompConstructibilityNonStgd

Private Function  GetCapacityParam(  RequestName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_IRC2010_SteelICompConstructibilityNonStgd.GetCapacityParam 
											Return ObjInner.GetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' The demand read is keyed by RequestName, DemandName and Item, in that order.
''' </summary>
Private Function  GetDemandParam(  RequestName As  String,   DemandName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_IRC2010_SteelICompConstructibilityNonStgd.GetDemandParam 
											Return ObjInner.GetDemandParam( RequestName,   DemandName,   Item,   Value)
End Function
Private Function  SetCapacityParam(  RequestName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_IRC2010_SteelICompConstructibilityNonStgd.SetCapacityParam 
											Return ObjInner.SetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' The demand write passes Value ByVal, so the caller's Double is unaffected.
''' </summary>
Private Function  SetDemandParam(  RequestName As  String,   DemandName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_IRC2010_SteelICompConstructibilityNonStgd.SetDemandParam 
											Return ObjInner.SetDemandParam( RequestName,   DemandName,   Item,   Value)
End Function
	Public Sub New(objInner As Object)
		MyBase.New(objInner)
	End Sub
	Public Sub New(channelName As String)
		MyBase.New(channelName)
	End Sub
End Class
''' <summary>
''' This class wraps the Rebar interface with the numeric pair.
''' </summary>
Class wBDRS_IRC2010_SteelICompRebar
	Inherits cWrapper(Of cBDRS_IRC2010_SteelICompRebar)
	Implements cBDRS_IRC2010_SteelICompRebar

Private Function  GetCapacityParam(  RequestName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_IRC2010_SteelICompRebar.GetCapacityParam 
											Return ObjInner.GetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' Item and Value reach ObjInner exactly as supplied.
''' </summary>
Private Function  SetCapacityParam(  RequestName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_IRC2010_SteelICompRebar.SetCapacityParam 
											Return ObjInner.SetCapacityParam( RequestName,   Item,   Value)
End Function
	Public Sub New(objInner As Object)
		MyBase.New(objInner)
	End Sub
	Public Sub New(channelName As String)
		MyBase.New(channelName)
	End Sub
End Class
''' <summary>
''' This class forwards only the numeric capacity pair.
''' </summary>
Class wBDRS_IRC2010_SteelICompService
	Inherits cWrapper(Of cBDRS_IRC2010_SteelICompService)
	Implements cBDRS_IRC2010_SteelICompService

Private Function  GetCapacityParam(  RequestName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_IRC2010_SteelICompService.GetCapacityParam 
											Return ObjInner.GetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' The return value is whatever ObjInner reports.
''' </summary>
Private Function  SetCapacityParam(  RequestName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_IRC2010_SteelICompService.SetCapacityParam 
											Return ObjInner.SetCapacityParam( RequestName,   Item,   Value)
End Function
	Public Sub New(objInner As Object)
		MyBase.New(objInner)
	End Sub
	Public Sub New(channelName As String)
		MyBase.New(channelName)
	End Sub
End Class
''' <summary>
''' This class is a numeric-only wrapper for cBDRS_EUROCODE-style strength checks under the IRC2010
''' prefix.
''' </summary>
Class wBDRS_IRC2010_SteelICompStrength
	Inherits cWrapper(Of cBDRS_IRC2010_SteelICompStrength)
	Implements cBDRS_IRC2010_SteelICompStrength

Private Function  GetCapacityParam(  RequestName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_IRC2010_SteelICompStrength.GetCapacityParam 
											Return ObjInner.GetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' No conversion is applied to the forwarded Double.
''' </summary>
Private Function  SetCapacityParam(  RequestName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_IRC2010_SteelICompStrength.SetCapacityParam 
											Return ObjInner.SetCapacityParam( RequestName,   Item,   Value)
End Function
	Public Sub New(objInner As Object)
		MyBase.New(objInner)
	End Sub
	Public Sub New(channelName As String)
		MyBase.New(channelName)
	End Sub
End Class
''' <summary>
''' The IRC2010 SteelUComp group begins here with the numeric pair.
''' </summary>
Class wBDRS_IRC2010_SteelUCompConstructibility
	Inherits cWrapper(Of cBDRS_IRC2010_SteelUCompConstructibility)
	Implements cBDRS_IRC2010_SteelUCompConstructibility

Private Function  GetCapacityParam(  RequestName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_IRC2010_SteelUCompConstructibility.GetCapacityParam 
											Return ObjInner.GetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' The setter forwards its arguments unchanged, with no local bookkeeping.
''' </summary>
Private Function  SetCapacityParam(  RequestName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_IRC2010_SteelUCompConstructibility.SetCapacityParam 
											Return ObjInner.SetCapacityParam( RequestName,   Item,   Value)
End Function
	Public Sub New(objInner As Object)
		MyBase.New(objInner)
	End Sub
	Public Sub New(channelName As String)
		MyBase.New(channelName)
	End Sub
End Class
''' <summary>
''' This is the fourth and last class with demand members.
''' </summary>
Class wBDRS_IRC2010_SteelUCompConstructibilityNonStgd
	Inherits cWrapper(Of cBDRS_IRC2010_SteelUCompConstructibilityNonStgd)
	Implements cBDRS_IRC2010_SteelUCompConstructibilityNonStgd

Private Function  GetCapacityParam(  RequestName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_IRC2010_SteelUCompConstructibilityNonStgd.GetCapacityParam 
											Return ObjInner.GetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' Value is ByRef so that the inner demand read can return its number to the caller.
''' </summary>
Private Function  GetDemandParam(  RequestName As  String,   DemandName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_IRC2010_SteelUCompConstructibilityNonStgd.GetDemandParam 
											Return ObjInner.GetDemandParam( RequestName,   DemandName,   Item,   Value)
End Function
Private Function  SetCapacityParam(  RequestName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_IRC2010_SteelUCompConstructibilityNonStgd.SetCapacityParam 
											Return ObjInner.SetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' The four arguments go to ObjInner in the order they arrived.
''' </summary>
Private Function  SetDemandParam(  RequestName As  String,   DemandName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_IRC2010_SteelUCompConstructibilityNonStgd.SetDemandParam 
											Return ObjInner.SetDemandParam( RequestName,   DemandName,   Item,   Value)
End Function
	Public Sub New(objInner As Object)
		MyBase.New(objInner)
	End Sub
	Public Sub New(channelName As String)
		MyBase.New(channelName)
	End Sub
End Class
''' <summary>
''' This is the final wrapper, with only the numeric capacity pair.
''' </summary>
Class wBDRS_IRC2010_SteelUCompRebar
	Inherits cWrapper(Of cBDRS_IRC2010_SteelUCompRebar)
	Implements cBDRS_IRC2010_SteelUCompRebar

Private Function  GetCapacityParam(  RequestName As  String,   Item As  Integer,   ByRef Value As  Double) As  Integer Implements cBDRS_IRC2010_SteelUCompRebar.GetCapacityParam 
											Return ObjInner.GetCapacityParam( RequestName,   Item,   Value)
End Function
''' <summary>
''' The return code from ObjInner is the setter's whole result.
''' </summary>
Private Function  SetCapacityParam(  RequestName As  String,   Item As  Integer,   Value As  Double) As  Integer Implements cBDRS_IRC2010_SteelUCompRebar.SetCapacityParam 
											Return ObjInner.SetCapacityParam( RequestName,   Item,   Value)
End Function
	Public Sub New(objInner As Object)
		MyBase.New(objInner)
	End Sub
	Public Sub New(channelName As String)
		' Like every other class, the channel-name constructor defers all setup to the base class.
		MyBase.New(channelName)
	End Sub
End Class

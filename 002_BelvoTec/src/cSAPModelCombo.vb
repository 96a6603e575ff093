#Region "Model Wrapper Classes"

'###################################################################################################
'AASHTO LRFD 2012, Head of Object
'###################################################################################################
Friend Class wBDRS_AA_L_07_SUCompStr


    Inherits cWrapper(Of cBDRS_AA_L_07_SUCompStr)

    Implements cBDRS_AA_L_07_SUCompStr

    ''' <summary>
    ''' Only reachable through the interface, because the method is Private but named in the
    ''' Implements clause. Code holding a wBDRS_AA_L_07_SUCompStr reference directly cannot call it.
    ''' The wrapper keeps no state, so the request name and item index reach the inner object
    ''' exactly as given.
    ''' </summary>
    Private Function gscpb_GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_SUCompStr.GetCapacityParam

        ' Value is ByRef here, so whatever the inner call writes back through its own ByRef
        ' parameter lands in the caller's variable. The integer result is returned unchanged, with
        ' no check or translation, and any exception from the inner call propagates as is because
        ' nothing here catches it.
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)

    End Function

    ''' <summary>
    ''' The setter takes Value ByVal, so nothing is written back to the caller. The integer returned
    ''' by the inner object is the only feedback the caller gets.
    ''' </summary>
    Private Function gscpb_SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_AA_L_07_SUCompStr.SetCapacityParam

        Return ObjInner.SetCapacityParam(RequestName, Item, Value)

    End Function

    ' Constructor attaching a real instance behind this wrapper
    Public Sub New(ByVal objInner As Object)
        ' The object goes to cWrapper untouched. This class does no type check of its own, so
        ' whether the object fits the interface is left to the base class.
        MyBase.New(objInner)
    End Sub

    ''' <summary>
    ''' A second way to build the wrapper, from a channel name instead of an object. Overload
    ''' resolution picks this one for any argument typed String, because String matches exactly
    ''' while Object would need a widening conversion. For example, New("x") binds here, while
    ''' New(obj) with obj typed Object binds to the other overload even if obj holds a string at run
    ''' time.
    ''' </summary>
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class

''' <summary>
''' Built the same way as the wrapper above but bound to its own interface. Each member sends one
''' call to ObjInner with its arguments in the same order and returns the inner result. Any
''' difference in behaviour between these wrappers therefore comes only from the inner objects they
''' hold.
''' </summary>
Friend Class wBDRS_AA_L_07_SUCompStrRt


    Inherits cWrapper(Of cBDRS_AA_L_07_SUCompStrRt)

    Implements cBDRS_AA_L_07_SUCompStrRt

    ''' <summary>
    ''' The Implements clause, not the method name, links this method to the interface member.
    ''' Renaming the private method leaves every caller untouched, but the clause has to keep naming
    ''' GetCapacityParam.
    ''' </summary>
    Private Function gscAALRFD2012bt_GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_SUCompStrRt.GetCapacityParam

        ' Pure pass-through: RequestName, Item and Value keep their order, and the ByRef Value
        ' carries the inner result back to the caller.
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)

    End Function

    ''' <summary>
    ''' Adds nothing before or after the inner call. Any validation of RequestName or Item happens
    ''' in the inner object, if anywhere.
    ''' </summary>
    Private Function gscAALRFD2012bt_SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_AA_L_07_SUCompStrRt.SetCapacityParam

        Return ObjInner.SetCapacityParam(RequestName, Item, Value)

    End Function

    ' Constructor attaching a real instance behind this wrapper
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub

    ''' <summary>
    ''' Passes the name straight to the base constructor, so whatever cWrapper does with a channel
    ''' name applies to every wrapper in this region alike.
    ''' </summary>
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class

''' <summary>
''' Same two-method forwarding shape, with one getter and one setter keyed by request name and item
''' index. Nothing here buffers or caches values, so a get after a set returns whatever the inner
''' object reports, not a copy kept by the wrapper.
''' </summary>
Friend Class wBDRS_AA_L_07_CBox2Flex


    Inherits cWrapper(Of cBDRS_AA_L_07_CBox2Flex)

    Implements cBDRS_AA_L_07_CBox2Flex

    Private Function gscAALRFD2012bfbx_GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_CBox2Flex.GetCapacityParam

        ' Hands back the inner status integer without interpreting it. Callers decide what a
        ' nonzero or zero result means.
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscAALRFD2012bfbx_SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_AA_L_07_CBox2Flex.SetCapacityParam

        ' The Double reaches the inner setter as given, with no range, NaN or sign check in
        ' between.
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)

    End Function

    ' Constructor attaching a real instance behind this wrapper
    Public Sub New(ByVal objInner As Object)
        ' Same base hand-off as in the other wrappers; the constructors add no setup of their own.
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class

''' <summary>
''' Unlike most wrappers in this region, this one also implements string-valued capacity members.
''' That makes four forwards in total, and each keeps the getter-ByRef and setter-ByVal pattern.
''' </summary>
Friend Class wBDRS_AA_L_07_CBox2Shear


    Inherits cWrapper(Of cBDRS_AA_L_07_CBox2Shear)

    Implements cBDRS_AA_L_07_CBox2Shear

    Private Function gscAALRFD2012bvb2_GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_CBox2Shear.GetCapacityParam

        ' The numeric getter. It sits alongside the string getter below, and both are keyed by the
        ' same RequestName and Item pair.
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)

    End Function

    ''' <summary>
    ''' String variant of the getter. Value is ByRef String, so the inner call may replace the
    ''' caller's string. If the inner object leaves it alone, the caller keeps the string it passed
    ''' in.
    ''' </summary>
    Private Function gscAALRFD2012bvb2_GetCapacityParamString(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As String) As Integer Implements cBDRS_AA_L_07_CBox2Shear.GetCapacityParamString

        ' Returns the inner result verbatim, as the numeric forwards do.
        Return ObjInner.GetCapacityParamString(RequestName, Item, Value)

    End Function

    Private Function gscAALRFD2012bvb2_SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_AA_L_07_CBox2Shear.SetCapacityParam

        Return ObjInner.SetCapacityParam(RequestName, Item, Value)

    End Function

    ''' <summary>
    ''' String setter. The string is passed ByVal, so the caller's variable is never changed by this
    ''' call, whatever the inner object does.
    ''' </summary>
    Private Function gscAALRFD2012bvb2_SetCapacityParamString(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As String) As Integer Implements cBDRS_AA_L_07_CBox2Shear.SetCapacityParamString

        ' Nothing, including Nothing itself or an empty string, is filtered here. Such a value
        ' reaches the inner setter as is.
        Return ObjInner.SetCapacityParamString(RequestName, Item, Value)

    End Function

    ' Constructor attaching a real instance behind this wrapper
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        ' Name-based construction, chosen by overload resolution for String-typed arguments.
        MyBase.New(channelName)
    End Sub

End Class

''' <summary>
''' Two-member forwarder for its own interface. The getter passes Value ByRef and the setter passes
''' it ByVal, as in the other numeric-only wrappers in this region.
''' </summary>
Friend Class wBDRS_AA_L_07_CBox2Stress


    Inherits cWrapper(Of cBDRS_AA_L_07_CBox2Stress)

    Implements cBDRS_AA_L_07_CBox2Stress

    Private Function gscAALRFD2012bss7bx_GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_CBox2Stress.GetCapacityParam

        ' The inner object produces the result, and the wrapper only relays it and the status
        ' integer.
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscAALRFD2012bss7bx_SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_AA_L_07_CBox2Stress.SetCapacityParam

        Return ObjInner.SetCapacityParam(RequestName, Item, Value)

    End Function

    ' Constructor attaching a real instance behind this wrapper
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class

''' <summary>
''' Another two-method wrapper with no fields of its own. All state lives behind ObjInner.
''' </summary>
Friend Class wBDRS_AA_L_07_CBoxFlex


    Inherits cWrapper(Of cBDRS_AA_L_07_CBoxFlex)

    Implements cBDRS_AA_L_07_CBoxFlex

    Private Function gscAALRFD2012bxf_GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_CBoxFlex.GetCapacityParam

        ' The ByRef chain means a write by the inner getter reaches the caller's Double directly.
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscAALRFD2012bxf_SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_AA_L_07_CBoxFlex.SetCapacityParam

        ' Forwards and returns. There is no retry or fallback if the inner call fails.
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)

    End Function

    ' Constructor attaching a real instance behind this wrapper
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class

''' <summary>
''' Numeric-only forwarder with the same member layout as the other two-method wrappers in this
''' region.
''' </summary>
Friend Class wBDRS_AA_L_07_CBoxPrin


    Inherits cWrapper(Of cBDRS_AA_L_07_CBoxPrin)

    Implements cBDRS_AA_L_07_CBoxPrin

    Private Function gscp_GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_CBoxPrin.GetCapacityParam

        ' A private implementation, reachable only through a cBDRS_AA_L_07_CBoxPrin reference or
        ' from inside the class.
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscp_SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_AA_L_07_CBoxPrin.SetCapacityParam

        Return ObjInner.SetCapacityParam(RequestName, Item, Value)

    End Function

    ' Constructor attaching a real instance behind this wrapper
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class

''' <summary>
''' One of the wrappers in this region that also forwards string-valued capacity members, with four
''' pass-through methods in total.
''' </summary>
Friend Class wBDRS_AA_L_07_CBoxShear


    Inherits cWrapper(Of cBDRS_AA_L_07_CBoxShear)

    Implements cBDRS_AA_L_07_CBoxShear

    Private Function gscAALRFD2012bxv_GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_CBoxShear.GetCapacityParam

        Return ObjInner.GetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscAALRFD2012bxv_GetCapacityParamString(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As String) As Integer Implements cBDRS_AA_L_07_CBoxShear.GetCapacityParamString

        ' The inner call can rewrite the caller's string through ByRef. With no assignment here,
        ' the wrapper itself never alters it.
        Return ObjInner.GetCapacityParamString(RequestName, Item, Value)

    End Function

    Private Function gscAALRFD2012bxv_SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_AA_L_07_CBoxShear.SetCapacityParam

        Return ObjInner.SetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscAALRFD2012bxv_SetCapacityParamString(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As String) As Integer Implements cBDRS_AA_L_07_CBoxShear.SetCapacityParamString

        ' The string goes on by value, so nothing flows back except the returned integer.
        Return ObjInner.SetCapacityParamString(RequestName, Item, Value)

    End Function

    ' Constructor attaching a real instance behind this wrapper
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class

''' <summary>
''' Two-member forwarder. The getter relays a value out through ByRef and the setter pushes one in.
''' </summary>
Friend Class wBDRS_AA_L_07_CBoxStress


    Inherits cWrapper(Of cBDRS_AA_L_07_CBoxStress)

    Implements cBDRS_AA_L_07_CBoxStress

    Private Function gscAALRFD2012bxS_GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_CBoxStress.GetCapacityParam

        ' Status and value both come from the inner object unchanged.
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscAALRFD2012bxS_SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_AA_L_07_CBoxStress.SetCapacityParam

        Return ObjInner.SetCapacityParam(RequestName, Item, Value)

    End Function

    ' Constructor attaching a real instance behind this wrapper
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class

''' <summary>
''' Same numeric get/set pair, bound to its own interface. None of these wrappers refer to one
''' another.
''' </summary>
Friend Class wBDRS_AA_L_07_CBoxTendon


    Inherits cWrapper(Of cBDRS_AA_L_07_CBoxTendon)

    Implements cBDRS_AA_L_07_CBoxTendon

    Private Function gscAALRFD2012bxT_GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_CBoxTendon.GetCapacityParam

        ' Order of arguments matches the interface exactly, so any change to the interface
        ' signature has to be copied here and into the call.
        Return ObjInner.GetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscAALRFD2012bxT_SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_AA_L_07_CBoxTendon.SetCapacityParam

        Return ObjInner.SetCapacityParam(RequestName, Item, Value)

    End Function

    ' Constructor attaching a real instance behind this wrapper
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class

''' <summary>
''' Numeric-only forwarder like the two-method wrappers above.
''' </summary>
Friend Class wBDRS_AA_L_07_CSlabFlex


    Inherits cWrapper(Of cBDRS_AA_L_07_CSlabFlex)

    Implements cBDRS_AA_L_07_CSlabFlex

    Private Function gscAALRFD2012bsf_GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_CSlabFlex.GetCapacityParam

        Return ObjInner.GetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscAALRFD2012bsf_SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_AA_L_07_CSlabFlex.SetCapacityParam

        ' No conversion of units or scale happens in the wrapper. The Double the caller supplies
        ' is the Double the inner object receives.
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)

    End Function

    ' Constructor attaching a real instance behind this wrapper
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class

''' <summary>
''' This wrapper also implements the string-valued members, giving four forwards.
''' </summary>
Friend Class wBDRS_AA_L_07_CSlabShear


    Inherits cWrapper(Of cBDRS_AA_L_07_CSlabShear)

    Implements cBDRS_AA_L_07_CSlabShear

    Private Function gscAALRFD2012bsv_GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_CSlabShear.GetCapacityParam

        Return ObjInner.GetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscAALRFD2012bsv_GetCapacityParamString(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As String) As Integer Implements cBDRS_AA_L_07_CSlabShear.GetCapacityParamString

        ' The string getter mirrors the numeric one: ByRef out, status returned unchanged.
        Return ObjInner.GetCapacityParamString(RequestName, Item, Value)

    End Function

    Private Function gscAALRFD2012bsv_SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_AA_L_07_CSlabShear.SetCapacityParam

        Return ObjInner.SetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscAALRFD2012bsv_SetCapacityParamString(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As String) As Integer Implements cBDRS_AA_L_07_CSlabShear.SetCapacityParamString

        ' Value arrives ByVal, so reassigning it inside the inner call could not affect the
        ' caller.
        Return ObjInner.SetCapacityParamString(RequestName, Item, Value)

    End Function

    ' Constructor attaching a real instance behind this wrapper
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class

''' <summary>
''' Two-member forwarder, with the same getter and setter as the other numeric-only classes.
''' </summary>
Friend Class wBDRS_AA_L_07_CSlabStress


    Inherits cWrapper(Of cBDRS_AA_L_07_CSlabStress)

    Implements cBDRS_AA_L_07_CSlabStress

    Private Function gscAALRFD2012bsS_GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_AA_L_07_CSlabStress.GetCapacityParam

        Return ObjInner.GetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscAALRFD2012bsS_SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_AA_L_07_CSlabStress.SetCapacityParam

        ' Returns the inner integer directly. The wrapper has no status values of its own.
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)

    End Function

    ' Constructor attaching a real instance behind this wrapper
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class

'###################################################################################################
'BS5400 - 2005, Head of Object
'###################################################################################################
Friend Class wBDRS_BS5400_PCCompFlex


    Inherits cWrapper(Of cBDRS_BS5400_PCCompFlex)

    Implements cBDRS_BS5400_PCCompFlex

    ''' <summary>
    ''' Relays the getter result and status unchanged, with Value returned to the caller through
    ''' ByRef.
    ''' </summary>
    Private Function gscBS5400_2005pmncf_GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_BS5400_PCCompFlex.GetCapacityParam

        Return ObjInner.GetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscBS5400_2005pmncf_SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_BS5400_PCCompFlex.SetCapacityParam

        Return ObjInner.SetCapacityParam(RequestName, Item, Value)

    End Function

    ' Constructor attaching a real instance behind this wrapper
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class

''' <summary>
''' Besides the numeric pair, this wrapper forwards the string-valued members, giving four methods.
''' </summary>
Friend Class wBDRS_BS5400_PCCompShr


    Inherits cWrapper(Of cBDRS_BS5400_PCCompShr)

    Implements cBDRS_BS5400_PCCompShr

    Private Function gscBS5400_2005pmncs_GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_BS5400_PCCompShr.GetCapacityParam

        Return ObjInner.GetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscBS5400_2005pmncs_GetCapacityParamString(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As String) As Integer Implements cBDRS_BS5400_PCCompShr.GetCapacityParamString

        ' The string getter is ByRef, so the caller's string may be replaced by the inner call.
        Return ObjInner.GetCapacityParamString(RequestName, Item, Value)

    End Function

    Private Function gscBS5400_2005pmncs_SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_BS5400_PCCompShr.SetCapacityParam

        Return ObjInner.SetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscBS5400_2005pmncs_SetCapacityParamString(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As String) As Integer Implements cBDRS_BS5400_PCCompShr.SetCapacityParamString

        ' The string setter forwards by value, and only the integer comes back.
        Return ObjInner.SetCapacityParamString(RequestName, Item, Value)

    End Function

    ' Constructor attaching a real instance behind this wrapper
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class

''' <summary>
''' Numeric-only forwarder, with one getter and one setter.
''' </summary>
Friend Class wBDRS_BS5400_PCCompStr


    Inherits cWrapper(Of cBDRS_BS5400_PCCompStr)

    Implements cBDRS_BS5400_PCCompStr

    Private Function gscBS5400_2005pmncsR_GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_BS5400_PCCompStr.GetCapacityParam

        Return ObjInner.GetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscBS5400_2005pmncsR_SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_BS5400_PCCompStr.SetCapacityParam

        ' No check of Item range happens here. A negative or out-of-range index goes to the inner
        ' object as given.
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)

    End Function

    ' Constructor attaching a real instance behind this wrapper
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class

''' <summary>
''' Two-member wrapper with the same forwarding rules as the others in this region.
''' </summary>
Friend Class wBDRS_BS5400_SICompCnstr


    Inherits cWrapper(Of cBDRS_BS5400_SICompCnstr)

    Implements cBDRS_BS5400_SICompCnstr

    Private Function gscBS5400_2005sicr_GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_BS5400_SICompCnstr.GetCapacityParam

        Return ObjInner.GetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscBS5400_2005sicr_SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_BS5400_SICompCnstr.SetCapacityParam

        Return ObjInner.SetCapacityParam(RequestName, Item, Value)

    End Function

    ' Constructor attaching a real instance behind this wrapper
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class

''' <summary>
''' This wrapper, alone in this document, also forwards demand parameters alongside capacity ones.
''' Those calls take an extra DemandName between RequestName and Item.
''' </summary>
Friend Class wBDRS_BS5400_SICompCnstNS


    Inherits cWrapper(Of cBDRS_BS5400_SICompCnstNS)

    Implements cBDRS_BS5400_SICompCnstNS

    Private Function gscBS5400_2005SICmpcnstrNonSeis_GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_BS5400_SICompCnstNS.GetCapacityParam

        Return ObjInner.GetCapacityParam(RequestName, Item, Value)

    End Function

    ''' <summary>
    ''' Demand getter. The argument order is RequestName, DemandName, Item, Value, and swapping the
    ''' two strings would still compile, because both are String. Value is ByRef, so the inner
    ''' result reaches the caller.
    ''' </summary>
    Private Function gscBS5400_2005SICmpcnstrNonSeis_GetDemandParam(ByVal RequestName As String, ByVal DemandName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_BS5400_SICompCnstNS.GetDemandParam

        ' Forwarded in the same order as declared, so the pairing of request name and demand name
        ' is preserved.
        Return ObjInner.GetDemandParam(RequestName, DemandName, Item, Value)

    End Function

    Private Function gscBS5400_2005SICmpcnstrNonSeis_SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_BS5400_SICompCnstNS.SetCapacityParam

        Return ObjInner.SetCapacityParam(RequestName, Item, Value)

    End Function

    ''' <summary>
    ''' Demand setter. Value is ByVal, so only the returned integer reports the outcome.
    ''' </summary>
    Private Function gscBS5400_2005SICmpcnstrNonSeis_SetDemandParam(ByVal RequestName As String, ByVal DemandName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_BS5400_SICompCnstNS.SetDemandParam

        ' Same four-argument order as the getter, keeping set and get addressed by the same
        ' RequestName, DemandName and Item triple.
        Return ObjInner.SetDemandParam(RequestName, DemandName, Item, Value)

    End Function

    ' Constructor attaching a real instance behind this wrapper
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class

''' <summary>
''' Numeric-only forwarder, one getter and one setter.
''' </summary>
Friend Class wBDRS_BS5400_SICompServ


    Inherits cWrapper(Of cBDRS_BS5400_SICompServ)

    Implements cBDRS_BS5400_SICompServ

    Private Function gscBS5400_2005sicss_GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_BS5400_SICompServ.GetCapacityParam

        Return ObjInner.GetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscBS5400_2005sicss_SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_BS5400_SICompServ.SetCapacityParam

        Return ObjInner.SetCapacityParam(RequestName, Item, Value)

    End Function

    ' Constructor attaching a real instance behind this wrapper
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class

''' <summary>
''' Two-member forwarder bound to its own interface, with no shared state between it and the other
''' wrappers.
''' </summary>
Friend Class wBDRS_BS5400_SICompStr


    Inherits cWrapper(Of cBDRS_BS5400_SICompStr)

    Implements cBDRS_BS5400_SICompStr

    Private Function gscBS5400_2005SICompR_GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_BS5400_SICompStr.GetCapacityParam

        Return ObjInner.GetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscBS5400_2005SICompR_SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_BS5400_SICompStr.SetCapacityParam

        ' Passes the value straight through and returns the inner status.
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)

    End Function

    ' Constructor attaching a real instance behind this wrapper
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class

'###################################################################################################
'CANCSAS606 - 07, Head of Object
'###################################################################################################
Friend Class wBDRS_CANCSAS606_CBox2Flex


    Inherits cWrapper(Of cBDRS_CANCSAS606_CBox2Flex)

    Implements cBDRS_CANCSAS606_CBox2Flex

    ''' <summary>
    ''' In this region too, each member is a single forwarding call. The getter relays Value back
    ''' through ByRef.
    ''' </summary>
    Private Function gscCANCSAS606_07bfbx_GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CANCSAS606_CBox2Flex.GetCapacityParam

        Return ObjInner.GetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscCANCSAS606_07bfbx_SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CANCSAS606_CBox2Flex.SetCapacityParam

        Return ObjInner.SetCapacityParam(RequestName, Item, Value)

    End Function

    ' Constructor attaching a real instance behind this wrapper
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class

''' <summary>
''' Numeric-only get/set pair, built like the other two-method wrappers.
''' </summary>
Friend Class wBDRS_CANCSAS606_CBox2FlexRating


    Inherits cWrapper(Of cBDRS_CANCSAS606_CBox2FlexRating)

    Implements cBDRS_CANCSAS606_CBox2FlexRating

    Private Function gscCANCSAS606_07bfbxr_GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CANCSAS606_CBox2FlexRating.GetCapacityParam

        Return ObjInner.GetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscCANCSAS606_07bfbxr_SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CANCSAS606_CBox2FlexRating.SetCapacityParam

        Return ObjInner.SetCapacityParam(RequestName, Item, Value)

    End Function

    ' Constructor attaching a real instance behind this wrapper
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class

''' <summary>
''' One of several wrappers in this region that add string-valued members, giving four forwards.
''' </summary>
Friend Class wBDRS_CANCSAS606_CBox2Shr


    Inherits cWrapper(Of cBDRS_CANCSAS606_CBox2Shr)

    Implements cBDRS_CANCSAS606_CBox2Shr

    Private Function gscCANCSAS606_07bvbx_GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CANCSAS606_CBox2Shr.GetCapacityParam

        Return ObjInner.GetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscCANCSAS606_07bvbx_GetCapacityParamString(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As String) As Integer Implements cBDRS_CANCSAS606_CBox2Shr.GetCapacityParamString

        ' The ByRef String lets the inner call replace the caller's string. The result integer
        ' comes back unchanged.
        Return ObjInner.GetCapacityParamString(RequestName, Item, Value)

    End Function

    Private Function gscCANCSAS606_07bvbx_SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CANCSAS606_CBox2Shr.SetCapacityParam

        Return ObjInner.SetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscCANCSAS606_07bvbx_SetCapacityParamString(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As String) As Integer Implements cBDRS_CANCSAS606_CBox2Shr.SetCapacityParamString

        Return ObjInner.SetCapacityParamString(RequestName, Item, Value)

    End Function

    ' Constructor attaching a real instance behind this wrapper
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class

''' <summary>
''' Four forwarding members, numeric and string, each a one-line pass-through.
''' </summary>
Friend Class wBDRS_CANCSAS606_CBox2ShrRating


    Inherits cWrapper(Of cBDRS_CANCSAS606_CBox2ShrRating)

    Implements cBDRS_CANCSAS606_CBox2ShrRating

    Private Function gscCANCSAS606_07bvbxr_GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CANCSAS606_CBox2ShrRating.GetCapacityParam

        Return ObjInner.GetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscCANCSAS606_07bvbxr_GetCapacityParamString(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As String) As Integer Implements cBDRS_CANCSAS606_CBox2ShrRating.GetCapacityParamString

        Return ObjInner.GetCapacityParamString(RequestName, Item, Value)

    End Function

    Private Function gscCANCSAS606_07bvbxr_SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CANCSAS606_CBox2ShrRating.SetCapacityParam

        Return ObjInner.SetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscCANCSAS606_07bvbxr_SetCapacityParamString(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As String) As Integer Implements cBDRS_CANCSAS606_CBox2ShrRating.SetCapacityParamString

        ' String setter forwarded by value, with only the status returned.
        Return ObjInner.SetCapacityParamString(RequestName, Item, Value)

    End Function

    ' Constructor attaching a real instance behind this wrapper
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class

''' <summary>
''' Numeric-only forwarder.
''' </summary>
Friend Class wBDRS_CANCSAS606_CBox2Str


    Inherits cWrapper(Of cBDRS_CANCSAS606_CBox2Str)

    Implements cBDRS_CANCSAS606_CBox2Str

    Private Function gscCANCSAS606_07bssbx_GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CANCSAS606_CBox2Str.GetCapacityParam

        Return ObjInner.GetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscCANCSAS606_07bssbx_SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CANCSAS606_CBox2Str.SetCapacityParam

        Return ObjInner.SetCapacityParam(RequestName, Item, Value)

    End Function

    ' Constructor attaching a real instance behind this wrapper
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class

''' <summary>
''' Two-method wrapper with the same getter ByRef and setter ByVal rules.
''' </summary>
Friend Class wBDRS_CANCSAS606_CBoxFlex


    Inherits cWrapper(Of cBDRS_CANCSAS606_CBoxFlex)

    Implements cBDRS_CANCSAS606_CBoxFlex

    Private Function gscCANCSAS606_07bxf_GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CANCSAS606_CBoxFlex.GetCapacityParam

        Return ObjInner.GetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscCANCSAS606_07bxf_SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CANCSAS606_CBoxFlex.SetCapacityParam

        Return ObjInner.SetCapacityParam(RequestName, Item, Value)

    End Function

    ' Constructor attaching a real instance behind this wrapper
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class

''' <summary>
''' Numeric-only forwarder for its own interface.
''' </summary>
Friend Class wBDRS_CANCSAS606_CBoxFlexRating


    Inherits cWrapper(Of cBDRS_CANCSAS606_CBoxFlexRating)

    Implements cBDRS_CANCSAS606_CBoxFlexRating

    Private Function gscCANCSAS606_07bxfr_GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CANCSAS606_CBoxFlexRating.GetCapacityParam

        Return ObjInner.GetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscCANCSAS606_07bxfr_SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CANCSAS606_CBoxFlexRating.SetCapacityParam

        Return ObjInner.SetCapacityParam(RequestName, Item, Value)

    End Function

    ' Constructor attaching a real instance behind this wrapper
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class

''' <summary>
''' This wrapper adds string-valued members, giving four forwards in total.
''' </summary>
Friend Class wBDRS_CANCSAS606_CBoxShr


    Inherits cWrapper(Of cBDRS_CANCSAS606_CBoxShr)

    Implements cBDRS_CANCSAS606_CBoxShr

    Private Function gscCANCSAS606_07bxv_GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CANCSAS606_CBoxShr.GetCapacityParam

        Return ObjInner.GetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscCANCSAS606_07bxv_GetCapacityParamString(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As String) As Integer Implements cBDRS_CANCSAS606_CBoxShr.GetCapacityParamString

        ' String getter: the inner call may write the caller's string through ByRef.
        Return ObjInner.GetCapacityParamString(RequestName, Item, Value)

    End Function

    Private Function gscCANCSAS606_07bxv_SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CANCSAS606_CBoxShr.SetCapacityParam

        Return ObjInner.SetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscCANCSAS606_07bxv_SetCapacityParamString(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As String) As Integer Implements cBDRS_CANCSAS606_CBoxShr.SetCapacityParamString

        Return ObjInner.SetCapacityParamString(RequestName, Item, Value)

    End Function

    ' Constructor attaching a real instance behind this wrapper
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class

''' <summary>
''' Four pass-through members, numeric and string, with no state held.
''' </summary>
Friend Class wBDRS_CANCSAS606_CBoxShrRating


    Inherits cWrapper(Of cBDRS_CANCSAS606_CBoxShrRating)

    Implements cBDRS_CANCSAS606_CBoxShrRating

    Private Function gscCANCSAS606_07bxvr_GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CANCSAS606_CBoxShrRating.GetCapacityParam

        Return ObjInner.GetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscCANCSAS606_07bxvr_GetCapacityParamString(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As String) As Integer Implements cBDRS_CANCSAS606_CBoxShrRating.GetCapacityParamString

        Return ObjInner.GetCapacityParamString(RequestName, Item, Value)

    End Function

    Private Function gscCANCSAS606_07bxvr_SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CANCSAS606_CBoxShrRating.SetCapacityParam

        Return ObjInner.SetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscCANCSAS606_07bxvr_SetCapacityParamString(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As String) As Integer Implements cBDRS_CANCSAS606_CBoxShrRating.SetCapacityParamString

        ' Forwarded by value, so the caller's string is left untouched.
        Return ObjInner.SetCapacityParamString(RequestName, Item, Value)

    End Function

    ' Constructor attaching a real instance behind this wrapper
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class

''' <summary>
''' Numeric-only forwarder.
''' </summary>
Friend Class wBDRS_CANCSAS606_CBoxStr


    Inherits cWrapper(Of cBDRS_CANCSAS606_CBoxStr)

    Implements cBDRS_CANCSAS606_CBoxStr

    Private Function gscCANCSAS606_07bxs_GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CANCSAS606_CBoxStr.GetCapacityParam

        Return ObjInner.GetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscCANCSAS606_07bxs_SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CANCSAS606_CBoxStr.SetCapacityParam

        Return ObjInner.SetCapacityParam(RequestName, Item, Value)

    End Function

    ' Constructor attaching a real instance behind this wrapper
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class

''' <summary>
''' Two-member forwarder. Like every class in this region, it adds no logic between the caller and
''' ObjInner.
''' </summary>
Friend Class wBDRS_CANCSAS606_PCCompFlex


    Inherits cWrapper(Of cBDRS_CANCSAS606_PCCompFlex)

    Implements cBDRS_CANCSAS606_PCCompFlex

    Private Function gscCANCSAS606_07pmncbf_GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CANCSAS606_PCCompFlex.GetCapacityParam

        Return ObjInner.GetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscCANCSAS606_07pmncbf_SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CANCSAS606_PCCompFlex.SetCapacityParam

        Return ObjInner.SetCapacityParam(RequestName, Item, Value)

    End Function

    ' Constructor attaching a real instance behind this wrapper
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub

End Class

''' <summary>
''' The last wrapper, a numeric get/set pair forwarded to the inner object like the rest.
''' </summary>
Friend Class wBDRS_CANCSAS606_PCCompFlexRating


    Inherits cWrapper(Of cBDRS_CANCSAS606_PCCompFlexRating)

    Implements cBDRS_CANCSAS606_PCCompFlexRating

    Private Function gscCANCSAS606_07pmncbfr_GetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByRef Value As Double) As Integer Implements cBDRS_CANCSAS606_PCCompFlexRating.GetCapacityParam

        Return ObjInner.GetCapacityParam(RequestName, Item, Value)

    End Function

    Private Function gscCANCSAS606_07pmncbfr_SetCapacityParam(ByVal RequestName As String, ByVal Item As Integer, ByVal Value As Double) As Integer Implements cBDRS_CANCSAS606_PCCompFlexRating.SetCapacityParam

        ' Returns the inner integer unchanged. Any exception from the inner setter propagates,
        ' because there is no handler here.
        Return ObjInner.SetCapacityParam(RequestName, Item, Value)

    End Function

    ' Constructor attaching a real instance behind this wrapper
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        ' Name-based construction, as in every wrapper, chosen for String-typed arguments by
        ' overload resolution.
        MyBase.New(channelName)
    End Sub

End Class
#End Region

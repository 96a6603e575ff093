' Exposes bridge design request operations through wrapper classes, each of which passes every
' method call straight to the inner object of its matching interface and returns that call's
' integer result unchanged. wBridgeDesignRequest owns a superstructure wrapper and a member
' wrapper. The member wrapper owns an AllCodes wrapper, and the superstructure wrapper owns nine
' wrappers, one for each code-specific property. Each class can be built in two ways: from an
' existing inner object, where each child wraps the matching property read through SafeProp, or
' from a channel name, which is handed unchanged to every child. Children are created only in
' constructors and stored in fields, so properties return the same instance on every read.
Imports System.Runtime.InteropServices

Partial Friend Class wBridgeDesignRequest
    Inherits cWrapper(Of cBridgeDesignRequest)
    Implements cBridgeDesignRequest

    '''This class contains the methods for creating and changing Superstructure Bridge Design Requests


    Private m_Superstructure As wBridgeDesignRequestSuper , m_Member As wBridgeDesignRequestMember 

    ''' <summary>
    ''' Name and type go to the inner object as given, and its integer result comes back untouched,
    ''' so any status or error meaning belongs to the inner object, not to this wrapper.
    ''' </summary>
    Private Function Add(ByVal RequestName As String, ByVal RequestType As Integer) As Integer Implements cBridgeDesignRequest.Add
        Return ObjInner.Add(RequestName, RequestType)
    End Function

    Private Function ChangeName(ByVal RequestName As String, ByVal NewRequestName As String) As Integer Implements cBridgeDesignRequest.ChangeName
        Return ObjInner.ChangeName(RequestName, NewRequestName)
    End Function

    ''' <summary>
    ''' The default of 0 is supplied here before forwarding, so omitting RequestType and passing 0
    ''' explicitly reach the inner Count in the same way.
    ''' </summary>
    Private Function Count(Optional ByVal RequestType As Integer = 0) As Integer Implements cBridgeDesignRequest.Count
        Return ObjInner.Count(RequestType)
    End Function

    Private Function Delete(ByVal RequestName As String) As Integer Implements cBridgeDesignRequest.Delete
        Return ObjInner.Delete(RequestName)
    End Function

    ''' <summary>
    ''' ObjectName is ByRef and is passed straight through, so the inner call writes directly into
    ''' the caller's variable.
    ''' </summary>
    Private Function GetBridgeObject(ByVal RequestName As String, ByRef ObjectName As String) As Integer Implements cBridgeDesignRequest.GetBridgeObject
        Return ObjInner.GetBridgeObject(RequestName, ObjectName)
    End Function

    ''' <summary>
    ''' Both NumberNames and the RequestName array are ByRef, so the inner call can set the count
    ''' and supply the array that the caller receives; RequestType defaults to 0 as in Count.
    ''' </summary>
    Private Function GetNameList(ByRef NumberNames As Integer, ByRef RequestName() As String, Optional ByVal RequestType As Integer = 0) As Integer Implements cBridgeDesignRequest.GetNameList
        Return ObjInner.GetNameList(NumberNames, RequestName, RequestType)
    End Function

    Private Function GetNote(ByVal RequestName As String, ByRef Note As String) As Integer Implements cBridgeDesignRequest.GetNote
        Return ObjInner.GetNote(RequestName, Note)
    End Function

    Private Function GetRequestType(ByVal RequestName As String, ByRef RequestType As Integer) As Integer Implements cBridgeDesignRequest.GetRequestType
        Return ObjInner.GetRequestType(RequestName, RequestType)
    End Function

    Private Function SetBridgeObject(ByVal RequestName As String, ByVal ObjectName As String) As Integer Implements cBridgeDesignRequest.SetBridgeObject
        Return ObjInner.SetBridgeObject(RequestName, ObjectName)
    End Function

    Private Function SetNote(ByVal RequestName As String, ByVal Note As String) As Integer Implements cBridgeDesignRequest.SetNote
        Return ObjInner.SetNote(RequestName, Note)
    End Function

    ''' <summary>
    ''' Returns the field set in the constructor instead of building a wrapper on each access, so
    ''' callers share one child per request wrapper.
    ''' </summary>
    Private ReadOnly Property Superstructure As cBridgeDesignRequestSuper Implements cBridgeDesignRequest.Superstructure
        Get
            Return m_Superstructure
        End Get
    End Property

    ''' <summary>
    ''' Set in both constructors, so once construction finishes this returns whichever member
    ''' wrapper that constructor created.
    ''' </summary>
    Private ReadOnly Property Member As cBridgeDesignRequestMember Implements cBridgeDesignRequest.Member
        Get
            Return m_Member
        End Get
    End Property

    'this constructor leaves the underlying cOAPI instance unaffected
    Public Sub New(ByVal objInner As Object)
        ' The base constructor runs first, and the SafeProp calls below are made on this instance
        ' after it.
        MyBase.New(objInner)
        ' The lambda selects the Superstructure property of the wrapped interface, and SafeProp's
        ' result becomes the child's inner object, so the child is tied to this wrapper's inner
        ' object rather than to a channel.
        m_Superstructure = New wBridgeDesignRequestSuper(Me.SafeProp(Function(t) t.Superstructure))
        m_Member = New wBridgeDesignRequestMember(Me.SafeProp(Function(t) t.Member))
    End Sub

    'this constructor dynamically creates an instance of the underlying cOAPI object
    Public Sub New(ByVal channelName As String)
        ' Here each child receives the same channel name and has no link to this wrapper's inner
        ' object, so parent and children are constructed independently.
        MyBase.New(channelName)
        m_Superstructure = New wBridgeDesignRequestSuper(channelName)
        m_Member = New wBridgeDesignRequestMember(channelName)
    End Sub
End Class

Partial Friend Class wBridgeDesignRequestMember
    Inherits cWrapper(Of cBridgeDesignRequestMember)
    Implements cBridgeDesignRequestMember

    '''This class contains methods for getting the definition of the member code checking request


    Private m_AllCodes As wBDRM_AllCodes

    ''' <summary>
    ''' Returns the single AllCodes wrapper assigned during construction.
    ''' </summary>
    Private ReadOnly Property AllCodes As cBDRM_AllCodes Implements cBridgeDesignRequestMember.AllCodes
        Get
            Return m_AllCodes
        End Get
    End Property

    ''' <summary>
    ''' The count comes back as the function's return value, unlike GetDemandNameList, which reports
    ''' its count through a ByRef argument.
    ''' </summary>
    Private Function CountDemand(ByVal RequestName As String) As Integer Implements cBridgeDesignRequestMember.CountDemand
        Return ObjInner.CountDemand(RequestName)
    End Function

    Private Function GetDemandCombo(ByVal RequestName As String, ByVal DemandName As String, ByRef DemandCombo As String) As Integer Implements cBridgeDesignRequestMember.GetDemandCombo
        Return ObjInner.GetDemandCombo(RequestName, DemandName, DemandCombo)
    End Function

    ''' <summary>
    ''' NumberDemandNames and DemandName are both filled by the inner call through ByRef, so the
    ''' caller's variables receive the results directly.
    ''' </summary>
    Private Function GetDemandNameList(ByVal RequestName As String, ByRef NumberDemandNames As Integer, ByRef DemandName() As String) As Integer Implements cBridgeDesignRequestMember.GetDemandNameList
        Return ObjInner.GetDemandNameList(RequestName, NumberDemandNames, DemandName)
    End Function

    ''' <summary>
    ''' The three ByRef outputs are forwarded together, and the inner call supplies NumberItems,
    ''' ItemType and ItemName for the caller.
    ''' </summary>
    Private Function GetSelectedMembers(ByVal RequestName As String, ByRef NumberItems As Integer, ByRef ItemType As eItemType(), ByRef ItemName As String()) As Integer Implements cBridgeDesignRequestMember.GetSelectedMembers
        Return ObjInner.GetSelectedMembers(RequestName, NumberItems, ItemType, ItemName)
    End Function

    'this constructor leaves the underlying cOAPI instance unaffected
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
        ' Follows the same pattern as the parent wrapper: the child is built from the AllCodes
        ' property picked by the lambda and read through SafeProp.
        m_AllCodes = New wBDRM_AllCodes(Me.SafeProp(Function(t) t.AllCodes))
    End Sub

    'this constructor dynamically creates an instance of the underlying cOAPI object
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
        ' Built from the channel name alone, with no tie to this wrapper's inner object.
        m_AllCodes = New wBDRM_AllCodes(channelName)
    End Sub
End Class

Partial Friend Class wBridgeDesignRequestSuper
    Inherits cWrapper(Of cBridgeDesignRequestSuper)
    Implements cBridgeDesignRequestSuper

    '''This class contains methods for defining and getting the definition of an Superstructure Bridge Design Request


    Private m_AASHTO_LRFD_2007 As wBDRS_AASHTO_LRFD_2007 , m_AASHTO_STD_2002 As wBDRS_AASHTO_STD_2002 , m_CANCSAS606 As wBDRS_CAN_CSA_S6_06 , m_EUROCODE As wBDRS_EUROCODE , m_IRC2011 As wBDRS_IRC2011 , m_JTG_D62_2004 As wBDRS_JTG_D62_2004 , m_RussianSNiP As wBDRS_RussianSNiP , m_BS5400 As wBDRS_BS5400 , m_NZTA_BM As wBDRS_NZTA_BM 

    ''' <summary>
    ''' This and the eight other code-specific properties in this class only return fields that are
    ''' filled in both constructors.
    ''' </summary>
    Private ReadOnly Property AASHTO_LRFD_2007 As cBDRS_AASHTO_LRFD_2007 Implements cBridgeDesignRequestSuper.AASHTO_LRFD_2007
        Get
            Return m_AASHTO_LRFD_2007
        End Get
    End Property

    Private ReadOnly Property AASHTO_STD_2002 As cBDRS_AASHTO_STD_2002 Implements cBridgeDesignRequestSuper.AASHTO_STD_2002
        Get
            Return m_AASHTO_STD_2002
        End Get
    End Property

    ''' <summary>
    ''' Passes the request and demand names straight through; the inner object decides how
    ''' duplicates or unknown names are handled.
    ''' </summary>
    Private Function AddDemand(ByVal RequestName As String, ByVal DemandName As String) As Integer Implements cBridgeDesignRequestSuper.AddDemand
        Return ObjInner.AddDemand(RequestName, DemandName)
    End Function

    Private ReadOnly Property CANCSAS606 As cBDRS_CAN_CSA_S6_06 Implements cBridgeDesignRequestSuper.CANCSAS606
        Get
            Return m_CANCSAS606
        End Get
    End Property

    ''' <summary>
    ''' Takes three strings, with the old name coming before the new name, matching the order of
    ''' ChangeName at request level.
    ''' </summary>
    Private Function ChangeDemandName(ByVal RequestName As String, ByVal DemandName As String, ByVal NewDemandName As String) As Integer Implements cBridgeDesignRequestSuper.ChangeDemandName
        Return ObjInner.ChangeDemandName(RequestName, DemandName, NewDemandName)
    End Function

    Private Function CountDemand(ByVal RequestName As String) As Integer Implements cBridgeDesignRequestSuper.CountDemand
        Return ObjInner.CountDemand(RequestName)
    End Function

    Private Function DeleteDemand(ByVal RequestName As String, ByVal DemandName As String) As Integer Implements cBridgeDesignRequestSuper.DeleteDemand
        Return ObjInner.DeleteDemand(RequestName, DemandName)
    End Function

    Private ReadOnly Property EUROCODE As cBDRS_EUROCODE Implements cBridgeDesignRequestSuper.EUROCODE
        Get
            Return m_EUROCODE
        End Get
    End Property

    Private Function GetDemandCombo(ByVal RequestName As String, ByVal DemandName As String, ByRef DemandCombo As String) As Integer Implements cBridgeDesignRequestSuper.GetDemandCombo
        Return ObjInner.GetDemandCombo(RequestName, DemandName, DemandCombo)
    End Function

    Private Function GetDemandNameList(ByVal RequestName As String, ByRef NumberDemandNames As Integer, ByRef DemandName() As String) As Integer Implements cBridgeDesignRequestSuper.GetDemandNameList
        Return ObjInner.GetDemandNameList(RequestName, NumberDemandNames, DemandName)
    End Function

    ''' <summary>
    ''' OutputLabel and Count are ByRef outputs filled for one demand of one request.
    ''' </summary>
    Private Function GetStagedCaseOutput(ByVal RequestName As String, ByVal DemandName As String, ByRef Count As Integer, ByRef OutputLabel() As String) As Integer Implements cBridgeDesignRequestSuper.GetStagedCaseOutput
        Return ObjInner.GetStagedCaseOutput(RequestName, DemandName, Count, OutputLabel)
    End Function

    ''' <summary>
    ''' Keyed by LoadCase and OutputLabel rather than by request name; the label reported by
    ''' GetStagedCaseOutput is a value of the kind this method takes. IStep and JStep come back as
    ''' Double through ByRef.
    ''' </summary>
    Private Function GetStagedCaseStep(ByVal LoadCase As String, ByVal OutputLabel As String, ByRef IStep As Double, ByRef JStep As Double) As Integer Implements cBridgeDesignRequestSuper.GetStagedCaseStep
        Return ObjInner.GetStagedCaseStep(LoadCase, OutputLabel, IStep, JStep)
    End Function

    ''' <summary>
    ''' Five ByRef outputs, namely the count and four arrays, are filled by the inner call; this
    ''' getter has no LocationType array, unlike SetStationRanges.
    ''' </summary>
    Private Function GetStationRanges(ByVal RequestName As String, ByRef NumberStationRanges As Integer, ByRef UseStationStart() As Boolean, ByRef UseStationEnd() As Boolean, ByRef StationStart() As Double, ByRef StationEnd() As Double) As Integer Implements cBridgeDesignRequestSuper.GetStationRanges
        Return ObjInner.GetStationRanges(RequestName, NumberStationRanges, UseStationStart, UseStationEnd, StationStart, StationEnd)
    End Function

    ''' <summary>
    ''' CutIndex is forwarded without any range check here, so any limits are applied by the inner
    ''' object.
    ''' </summary>
    Private Function GetSuperCutRequested(ByVal RequestName As String, ByVal CutIndex As Integer, ByRef Requested As Boolean) As Integer Implements cBridgeDesignRequestSuper.GetSuperCutRequested
        Return ObjInner.GetSuperCutRequested(RequestName, CutIndex, Requested)
    End Function

    Private ReadOnly Property IRC2011 As cBDRS_IRC2011 Implements cBridgeDesignRequestSuper.IRC2011
        Get
            Return m_IRC2011
        End Get
    End Property

    Private ReadOnly Property JTG_D62_2004 As cBDRS_JTG_D62_2004 Implements cBridgeDesignRequestSuper.JTG_D62_2004
        Get
            Return m_JTG_D62_2004
        End Get
    End Property

    Private Function SetDemandCombo(ByVal RequestName As String, ByVal DemandName As String, ByVal DemandCombo As String) As Integer Implements cBridgeDesignRequestSuper.SetDemandCombo
        Return ObjInner.SetDemandCombo(RequestName, DemandName, DemandCombo)
    End Function

    ''' <summary>
    ''' NumberStationRanges is an input passed by value, while the arrays are ByRef; the count and
    ''' array contents are passed without any consistency check at this level.
    ''' </summary>
    Private Function SetStationRanges(ByVal RequestName As String, ByVal NumberStationRanges As Integer, ByRef LocationType() As Integer, ByRef UseStationStart() As Boolean, ByRef UseStationEnd() As Boolean, ByRef StationStart() As Double, ByRef StationEnd() As Double) As Integer Implements cBridgeDesignRequestSuper.SetStationRanges
        Return ObjInner.SetStationRanges(RequestName, NumberStationRanges, LocationType, UseStationStart, UseStationEnd, StationStart, StationEnd)
    End Function

    Private ReadOnly Property RussianSNiP As cBDRS_RussianSNiP Implements cBridgeDesignRequestSuper.RussianSNiP
        Get
            Return m_RussianSNiP
        End Get
    End Property

    Private ReadOnly Property BS5400 As cBDRS_BS5400 Implements cBridgeDesignRequestSuper.BS5400
        Get
            Return m_BS5400
        End Get
    End Property

    Private ReadOnly Property NZTA_BM As cBDRS_NZTA_BM Implements cBridgeDesignRequestSuper.NZTA_BM
        Get
            Return m_NZTA_BM
        End Get
    End Property

    'this constructor leaves the underlying cOAPI instance unaffected
    Public Sub New(ByVal objInner As Object)
        MyBase.New(objInner)
        ' Each child wraps a different property read through SafeProp, and none depends on
        ' another, so their construction order has no effect.
        m_AASHTO_LRFD_2007 = New wBDRS_AASHTO_LRFD_2007(Me.SafeProp(Function(t) t.AASHTO_LRFD_2007))
        m_AASHTO_STD_2002 = New wBDRS_AASHTO_STD_2002(Me.SafeProp(Function(t) t.AASHTO_STD_2002))
        m_CANCSAS606 = New wBDRS_CAN_CSA_S6_06(Me.SafeProp(Function(t) t.CANCSAS606))
        m_EUROCODE = New wBDRS_EUROCODE(Me.SafeProp(Function(t) t.EUROCODE))
        m_IRC2011 = New wBDRS_IRC2011(Me.SafeProp(Function(t) t.IRC2011))
        m_JTG_D62_2004 = New wBDRS_JTG_D62_2004(Me.SafeProp(Function(t) t.JTG_D62_2004))
        m_RussianSNiP = New wBDRS_RussianSNiP(Me.SafeProp(Function(t) t.RussianSNiP))
        m_BS5400 = New wBDRS_BS5400(Me.SafeProp(Function(t) t.BS5400))
        m_NZTA_BM = New wBDRS_NZTA_BM(Me.SafeProp(Function(t) t.NZTA_BM))
    End Sub

    'this constructor dynamically creates an instance of the underlying cOAPI object
    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
        ' All nine children receive the same channel name.
        m_AASHTO_LRFD_2007 = New wBDRS_AASHTO_LRFD_2007(channelName)
        m_AASHTO_STD_2002 = New wBDRS_AASHTO_STD_2002(channelName)
        m_CANCSAS606 = New wBDRS_CAN_CSA_S6_06(channelName)
        m_EUROCODE = New wBDRS_EUROCODE(channelName)
        m_IRC2011 = New wBDRS_IRC2011(channelName)
        m_JTG_D62_2004 = New wBDRS_JTG_D62_2004(channelName)
        m_RussianSNiP = New wBDRS_RussianSNiP(channelName)
        m_BS5400 = New wBDRS_BS5400(channelName)
        m_NZTA_BM = New wBDRS_NZTA_BM(channelName)
    End Sub
End Class

Partial Friend Class wBDRM_AllCodes
    Inherits cWrapper(Of cBDRM_AllCodes)
    Implements cBDRM_AllCodes

    '''This class contains the method used to learn which code to use for checking a member


    Private Function GetCheckType(ByVal RequestName As String, ByRef CheckType As Integer) As Integer Implements cBDRM_AllCodes.GetCheckType
        ' CheckType is ByRef and is written by the inner call, and the integer result is returned
        ' as is.
        Return ObjInner.GetCheckType(RequestName, CheckType)
    End Function

    'this constructor leaves the underlying cOAPI instance unaffected
    Public Sub New(ByVal objInner As Object)
        ' This wrapper has no child wrappers, so only the base constructor runs.
        MyBase.New(objInner)
    End Sub

    'this constructor dynamically creates an instance of the underlying cOAPI object
    Public Sub New(ByVal channelName As String)
        ' Same as the other channel-name constructors, minus any children to create.
        MyBase.New(channelName)
    End Sub
End Class

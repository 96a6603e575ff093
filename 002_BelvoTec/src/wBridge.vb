''' <summary>
''' Wrapper for cBridge, a child of the bridge modeler. The interface declares no members, so the
''' wrapper only holds the object behind it.
''' </summary>
Friend Class wBridge
    Inherits cWrapper(Of cBridge)
    Implements cBridge

    Public Sub New(objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class

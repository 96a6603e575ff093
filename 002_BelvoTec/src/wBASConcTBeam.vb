''' <summary>
''' Wrapper for cBASConcTBeam, a child of the advanced superstructure. The interface declares no members, so the
''' wrapper only holds the object behind it.
''' </summary>
Friend Class wBASConcTBeam
    Inherits cWrapper(Of cBASConcTBeam)
    Implements cBASConcTBeam

    Public Sub New(objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class

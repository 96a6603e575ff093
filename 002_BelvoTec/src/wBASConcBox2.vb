''' <summary>
''' Wrapper for cBASConcBox2, a child of the advanced superstructure. The interface declares no members, so the
''' wrapper only holds the object behind it.
''' </summary>
Friend Class wBASConcBox2
    Inherits cWrapper(Of cBASConcBox2)
    Implements cBASConcBox2

    Public Sub New(objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class

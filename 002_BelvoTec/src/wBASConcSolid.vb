''' <summary>
''' Wrapper for cBASConcSolid, a child of the advanced superstructure. The interface declares no members, so the
''' wrapper only holds the object behind it.
''' </summary>
Friend Class wBASConcSolid
    Inherits cWrapper(Of cBASConcSolid)
    Implements cBASConcSolid

    Public Sub New(objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class

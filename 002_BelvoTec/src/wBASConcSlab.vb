''' <summary>
''' Wrapper for cBASConcSlab, a child of the advanced superstructure. The interface declares no members, so the
''' wrapper only holds the object behind it.
''' </summary>
Friend Class wBASConcSlab
    Inherits cWrapper(Of cBASConcSlab)
    Implements cBASConcSlab

    Public Sub New(objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class

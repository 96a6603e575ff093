''' <summary>
''' Wrapper for cBASSteelUComp, a child of the advanced superstructure. The interface declares no members, so the
''' wrapper only holds the object behind it.
''' </summary>
Friend Class wBASSteelUComp
    Inherits cWrapper(Of cBASSteelUComp)
    Implements cBASSteelUComp

    Public Sub New(objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class

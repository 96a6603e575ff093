''' <summary>
''' Wrapper for cBASSteelIComp, a child of the advanced superstructure. The interface declares no members, so the
''' wrapper only holds the object behind it.
''' </summary>
Friend Class wBASSteelIComp
    Inherits cWrapper(Of cBASSteelIComp)
    Implements cBASSteelIComp

    Public Sub New(objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class

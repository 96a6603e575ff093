''' <summary>
''' Wrapper for cBCD_Brace, a child of the cross diaphragm. The interface declares no members, so the
''' wrapper only holds the object behind it.
''' </summary>
Friend Class wBCD_Brace
    Inherits cWrapper(Of cBCD_Brace)
    Implements cBCD_Brace

    Public Sub New(objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class

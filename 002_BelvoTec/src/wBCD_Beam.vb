''' <summary>
''' Wrapper for cBCD_Beam, a child of the cross diaphragm. The interface declares no members, so the
''' wrapper only holds the object behind it.
''' </summary>
Friend Class wBCD_Beam
    Inherits cWrapper(Of cBCD_Beam)
    Implements cBCD_Beam

    Public Sub New(objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class

''' <summary>
''' Wrapper for cBS_SteelGirderU, a child of the superstructure section. The interface declares no members, so the
''' wrapper only holds the object behind it.
''' </summary>
Friend Class wBS_SteelGirderU
    Inherits cWrapper(Of cBS_SteelGirderU)
    Implements cBS_SteelGirderU

    Public Sub New(objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class

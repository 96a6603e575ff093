''' <summary>
''' Wrapper for cBDRS_AA_L_07_CBox2ServiceRt, a child of the AASHTO LRFD 2007 request. The interface declares no members, so the
''' wrapper only holds the object behind it.
''' </summary>
Friend Class wBDRS_AA_L_07_CBox2ServiceRt
    Inherits cWrapper(Of cBDRS_AA_L_07_CBox2ServiceRt)
    Implements cBDRS_AA_L_07_CBox2ServiceRt

    Public Sub New(objInner As Object)
        MyBase.New(objInner)
    End Sub

    Public Sub New(ByVal channelName As String)
        MyBase.New(channelName)
    End Sub
End Class

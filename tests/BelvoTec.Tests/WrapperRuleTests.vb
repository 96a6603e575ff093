Imports BridgeApi

Public Class WrapperRuleTests
    <Fact>
    Public Sub NothingInnerBuildsTheTreeAndFailsOnCall()
        ' CObj(Nothing) gives the wrapper no inner object; the child wrappers such as
        ' Superstructure and its nested members are still built, and only a real call fails when
        ' it reaches the missing inner object.
        Dim r As cBridgeDesignRequest = New wBridgeDesignRequest(CObj(Nothing))
        Assert.NotNull(r.Superstructure.AASHTO_LRFD_2007.SteelUCompFatigue)
        Assert.Throws(Of NullReferenceException)(Sub() r.Count())
    End Sub

    <Fact>
    Public Sub WrongInnerObjectFailsInTheConstructor()
        Dim host As New BridgeHost()
        ' A host object of the wrong kind is rejected at construction with InvalidCastException,
        ' not on a later call.
        Assert.Throws(Of InvalidCastException)(Function() New wBridgeDesignRequest(host.Group))
    End Sub

    <Fact>
    Public Sub ByRefArraysComeBackAsTheHostLeftThem()
        Dim host As New BridgeHost()
        host.Model.Groups("B1") = {("G1", 1)}
        Dim g As cBridgeGroup = New wBridgeGroup(host.Group)
        ' The ByRef arguments are pre-filled so the failed lookup on "BX" can prove it returns 1
        ' and hands back the same array and values, while the success on "B1" replaces them with
        ' new arrays.
        Dim n As Integer = 5, names As String() = {"old"}, types As Integer() = {9}
        Dim keep = names
        Assert.Equal(1, g.GetNameList("BX", n, names, types))
        Assert.Same(keep, names)
        Assert.Equal((5, 9), (n, types(0)))
        Assert.Equal(0, g.GetNameList("B1", n, names, types))
        Assert.NotSame(keep, names)
        Assert.Equal(("G1", 1), (names(0), types(0)))
    End Sub
End Class

Imports BridgeApi

''' <summary>
''' xUnit builds a new instance for each test, so every test starts from an empty BridgeHost and
''' none sees requests added by another.
''' </summary>
Public Class DesignRequestTests
    Private ReadOnly host As New BridgeHost()
    ''' <summary>
    ''' Declared as cBridgeDesignRequest, so each call goes through that type's members to the
    ''' host's DesignRequest object; tests seed read-only data straight into host.Model instead.
    ''' </summary>
    Private ReadOnly r As cBridgeDesignRequest = New wBridgeDesignRequest(host.DesignRequest)

    <Fact>
    Public Sub RequestsAreAddedRenamedAndDeleted()
        r.Add("R1", 1)
        r.Add("R2", 2)
        r.SetNote("R1", "n1")
        r.SetBridgeObject("R1", "BOBJ1")
        ' ChangeName and Delete return 0 on success; after renaming R2 to R3 and deleting R3, only
        ' R1, of type 1, is left.
        Assert.Equal(0, r.ChangeName("R2", "R3"))
        Assert.Equal(0, r.Delete("R3"))

        ' Count with a type number counts only requests of that type: Count(1) finds R1, and
        ' Count(2) finds nothing now that the type-2 request is gone.
        Assert.Equal({1, 1, 0}, {r.Count(), r.Count(1), r.Count(2)})
        Dim n As Integer, names As String() = Nothing
        Assert.Equal(0, r.GetNameList(n, names))
        Assert.Equal(1, n)
        Assert.Equal({"R1"}, names)
        Dim note As String = "", obj As String = "", t As Integer
        Assert.Equal(0, r.GetNote("R1", note))
        Assert.Equal(0, r.GetBridgeObject("R1", obj))
        Assert.Equal(0, r.GetRequestType("R1", t))
        Assert.Equal(("n1", "BOBJ1", 1), (note, obj, t))
        ' Seeded with "keep" to show that a lookup of an unknown name returns 1 and leaves the
        ' ByRef argument untouched.
        Dim s As String = "keep"
        Assert.Equal(1, r.GetNote("R9", s))
        Assert.Equal("keep", s)
    End Sub

    <Fact>
    Public Sub SuperstructureDemandsRangesAndFilledOutput()
        r.Add("R1", 1)
        ' Superstructure works on the same named requests as r, so R1 added above is visible here.
        Dim sup = r.Superstructure
        sup.AddDemand("R1", "D1")
        sup.SetDemandCombo("R1", "D1", "C1")
        ' Two ranges, passed as five parallel arrays with one entry per range; GetStationRanges
        ' must give back the same count and arrays.
        sup.SetStationRanges("R1", 2, {1, 2}, {True, False}, {False, True}, {0.0, 10.0}, {5.0, 20.0})
        ' Staged output labels, requested cuts and staged steps have no setter here, so they are
        ' written into the host's model for the getters to read.
        Dim req = host.Model.Requests("R1")
        req.StagedOutput("D1") = {"L1", "L2"}
        req.RequestedCuts.Add(3)
        ' Staged steps are keyed by the (load case, label) pair, so GetStagedCaseStep("LC1", "L1")
        ' returns this (1.5, 2.5).
        host.Model.StagedSteps(("LC1", "L1")) = (1.5, 2.5)

        Assert.Equal(1, sup.CountDemand("R1"))
        Dim n As Integer, names As String() = Nothing, combo As String = ""
        sup.GetDemandNameList("R1", n, names)
        Assert.Equal({"D1"}, names)
        Assert.Equal(0, sup.GetDemandCombo("R1", "D1", combo))
        Assert.Equal("C1", combo)
        Dim useS As Boolean() = Nothing, useE As Boolean() = Nothing, st As Double() = Nothing, en As Double() = Nothing
        Assert.Equal(0, sup.GetStationRanges("R1", n, useS, useE, st, en))
        Assert.Equal(2, n)
        Assert.Equal({True, False}, useS)
        Assert.Equal({False, True}, useE)
        Assert.Equal({0.0, 10.0}, st)
        Assert.Equal({5.0, 20.0}, en)
        Dim labels As String() = Nothing, i As Double, j As Double, requested As Boolean
        Assert.Equal(0, sup.GetStagedCaseOutput("R1", "D1", n, labels))
        Assert.Equal({"L1", "L2"}, labels)
        Assert.Equal(0, sup.GetStagedCaseStep("LC1", "L1", i, j))
        Assert.Equal((1.5, 2.5), (i, j))
        ' Cut 3 counts as requested only because it was added to RequestedCuts above.
        Assert.Equal(0, sup.GetSuperCutRequested("R1", 3, requested))
        Assert.True(requested)

        ' After the rename, the list holds only the new name; after the delete, the count drops to
        ' 0.
        sup.ChangeDemandName("R1", "D1", "D2")
        sup.GetDemandNameList("R1", n, names)
        Assert.Equal({"D2"}, names)
        sup.DeleteDemand("R1", "D2")
        sup.GetDemandNameList("R1", n, names)
        Assert.Equal(0, n)
    End Sub

    <Fact>
    Public Sub MemberRequestReadsDemandsSelectionAndCheckType()
        r.Add("R1", 2)
        r.Superstructure.AddDemand("R1", "D1")
        r.Superstructure.SetDemandCombo("R1", "D1", "C1")
        Dim req = host.Model.Requests("R1")
        ' The selection and check type are seeded on the model because Member only reads them
        ' back.
        req.SelectedTypes = {eItemType.Objects, eItemType.Objects}
        req.SelectedNames = {"F1", "F2"}
        req.MemberCheckType = 3

        ' The demand was added through Superstructure, yet Member lists it too, since both read
        ' R1's demands.
        Dim m = r.Member
        Assert.Equal(1, m.CountDemand("R1"))
        Dim n As Integer, names As String() = Nothing, combo As String = ""
        m.GetDemandNameList("R1", n, names)
        Assert.Equal({"D1"}, names)
        m.GetDemandCombo("R1", "D1", combo)
        Assert.Equal("C1", combo)
        Dim types As eItemType() = Nothing
        Assert.Equal(0, m.GetSelectedMembers("R1", n, types, names))
        Assert.Equal(2, n)
        Assert.Equal({eItemType.Objects, eItemType.Objects}, types)
        Assert.Equal({"F1", "F2"}, names)
        Dim t As Integer
        Assert.Equal(0, m.AllCodes.GetCheckType("R1", t))
        Assert.Equal(3, t)
    End Sub
End Class

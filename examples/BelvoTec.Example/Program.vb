' Sets a capacity parameter of EUROCODE.ConcSlabShear on the stand-in host, first in object mode,
' then through the channel "BelvoTec.Example", and prints the status and the value read back.
Module Program
    Sub Main()
        Dim host As New BridgeApi.BridgeHost()
        Dim value As Double

        Dim r As cBridgeDesignRequest = New wBridgeDesignRequest(host.DesignRequest)
        r.Add("R1", 1)
        Dim check As cBDRS_EUROCODE_ConcSlabShr = r.Superstructure.EUROCODE.ConcSlabShear
        check.SetCapacityParam("R1", 1, 1.25)
        Dim status As Integer = check.GetCapacityParam("R1", 1, value)
        Console.WriteLine("object mode:  status " & status & ", value " & value)

        Using host.Serve("BelvoTec.Example")
            Dim rc As cBridgeDesignRequest = New wBridgeDesignRequest("BelvoTec.Example")
            rc.Superstructure.EUROCODE.ConcSlabShear.SetCapacityParam("R1", 1, 2.5)
            status = rc.Superstructure.EUROCODE.ConcSlabShear.GetCapacityParam("R1", 1, value)
            Console.WriteLine("channel mode: status " & status & ", value " & value)
        End Using
    End Sub
End Module

Namespace Geometry
''' <summary>
''' Points are Double arrays with x at index 0 and y at index 1. Each method rounds its result to 3
''' decimals.
''' </summary>
Public NotInheritable Class Line

    Public Sub New()
    End Sub

#Region "DATA"

    ''' <summary>
    ''' Computes (y1 - y2) / (x1 - x2), so (0, 0) and (3, 1) give 0.333. For a vertical pair,
    ''' release builds skip the division and return 0.
    ''' </summary>
    Public Shared Function Slope(P1 As Double(), P2 As Double()) As Double
        Dim _m As Double = 0
        Dim x1 As Double = P1(0)
        Dim y1 As Double = P1(1)
        Dim x2 As Double = P2(0)
        Dim y2 As Double = P2(1)
        Debug.Assert(Not (x1 = x2))
        If Not Equals(x1, x2) Then _m = (y1 - y2) / (x1 - x2)

        ' The slope is rounded before callers reuse it, so the error grows with distance from P1.
        ' Eval_Y((0, 0), 0.333, 300) gives 99.9, where the exact answer is 100.
        _m = Math.Round(_m, 3)
        Return _m

    End Function


    ''' <summary>
    ''' Applies point-slope form, y = y1 + m(X - x1). With P1 = (1, 2), m = 2 and X = 3 this gives
    ''' 6.
    ''' </summary>
    Public Shared Function Eval_Y(P1 As Double(), m As Double, X As Double) As Double
        Dim _Y As Double = 0
        Dim x1 As Double = P1(0)
        Dim y1 As Double = P1(1)
        _Y = y1 + (m * (X - x1))
        _Y = Math.Round(_Y, 3)
        Return _Y
    End Function

    ''' <summary>
    ''' Inverts the point-slope form to get x = x1 + (Y - y1) / m. This needs m to be non-zero.
    ''' </summary>
    Public Shared Function Eval_X(P1 As Double(), m As Double, Y As Double) As Double

        Debug.Assert(Not m = 0)
        Dim _X As Double = 0
        Dim x1 As Double = P1(0)
        Dim y1 As Double = P1(1)
        _X = x1 + (1 / m) * (Y - y1)
        _X = Math.Round(_X, 3)
        Return _X
    End Function

    ''' <summary>
    ''' Computes the slope unrounded inside the formula. For (0, 0), (3, 1) and X = 300 it gives
    ''' 100, not the 99.9 that Eval_Y with Slope's result gives.
    ''' </summary>
    Public Shared Function Eval_Y(P1 As Double(), P2 As Double(), X As Double) As Double
        Dim _Y As Double = 0
        Dim x1 As Double = P1(0)
        Dim x2 As Double = P2(0)
        Dim y1 As Double = P1(1)
        Dim y2 As Double = P2(1)
        Debug.Assert(Not x1 = x2)
        _Y = y1 + ((y1 - y2) / (x1 - x2)) * (X - x1)
        _Y = Math.Round(_Y, 3)
        Return _Y
    End Function

    ''' <summary>
    ''' Uses the inverse slope (x1 - x2) / (y1 - y2), so it needs y1 to differ from y2 rather than
    ''' x1 from x2.
    ''' </summary>
    Public Shared Function Eval_X(P1 As Double(), P2 As Double(), Y As Double) As Double
        Dim _X As Double = 0
        Dim x1 As Double = P1(0)
        Dim x2 As Double = P2(0)
        Dim y1 As Double = P1(1)
        Dim y2 As Double = P2(1)
        Debug.Assert(Not y1 = y2)
        _X = x1 + ((x1 - x2) / (y1 - y2)) * (Y - y1)
        _X = Math.Round(_X, 3)
        Return _X
    End Function

    ''' <summary>
    ''' Averages each coordinate and rounds, so (1, 1) and (2, 4) give {1.5, 2.5}.
    ''' </summary>
    Public Shared Function GetMiddlePoint(P1 As Double(), P2 As Double()) As Double()
        Dim _Pm As Double() = Nothing

        Dim x1 As Double = P1(0)
        Dim x2 As Double = P2(0)
        Dim y1 As Double = P1(1)
        Dim y2 As Double = P2(1)
        Dim xm As Double = 0
        Dim ym As Double = 0

        xm = (x1 + x2) * 0.5
        xm = Math.Round(xm, 3)
        ym = (y1 + y2) * 0.5
        ym = Math.Round(ym, 3)
        
        _Pm = New Double(1) {}
        _Pm(0) = xm
        _Pm(1) = ym
        
        Return _Pm
    End Function
#End Region


    ''' <summary>
    ''' Performs the same computation and rounding as Slope.
    ''' </summary>
    Public Shared Function Eq00_m(P1 As Double(), P2 As Double()) As Double
        Dim _m As Double = 0
        Dim x1 As Double = P1(0)
        Dim y1 As Double = P1(1)
        Dim x2 As Double = P2(0)
        Dim y2 As Double = P2(1)
        Debug.Assert(Not (x1 = x2))
        If Not Equals(x1, x2) Then _m = (y1 - y2) / (x1 - x2)

        _m = Math.Round(_m, 3)
        Return _m
    End Function

    Public Shared Function Eq01_Y(P1 As Double(), m As Double, X As Double) As Double
        Dim _Y As Double = 0
        Dim x1 As Double = P1(0)
        Dim y1 As Double = P1(1)
        _Y = y1 + (m * (X - x1))
        _Y = Math.Round(_Y, 3)
        Return _Y
    End Function

    ''' <summary>
    ''' Matches Eval_X but has no m = 0 assert. With Double division, m = 0 gives ±Infinity, or NaN
    ''' when Y equals y1.
    ''' </summary>
    Public Shared Function Eq01_X(P1 As Double(), m As Double, Y As Double) As Double
        Dim _X As Double = 0
        Dim x1 As Double = P1(0)
        Dim y1 As Double = P1(1)
        _X = x1 + (1 / m) * (Y - y1)
        _X = Math.Round(_X, 3)
        Return _X
    End Function

    ''' <summary>
    ''' Matches the two-point Eval_Y without the assert. If x1 equals x2, the Double division yields
    ''' Infinity or NaN instead of throwing.
    ''' </summary>
    Public Shared Function Eq02_Y(P1 As Double(), P2 As Double(), X As Double) As Double
        Dim _Y As Double = 0
        Dim x1 As Double = P1(0)
        Dim x2 As Double = P2(0)
        Dim y1 As Double = P1(1)
        Dim y2 As Double = P2(1)

        _Y = y1 + ((y1 - y2) / (x1 - x2)) * (X - x1)
        _Y = Math.Round(_Y, 3)
        Return _Y
    End Function

    ''' <summary>
    ''' The same applies here when y1 equals y2.
    ''' </summary>
    Public Shared Function Eq02_X(P1 As Double(), P2 As Double(), Y As Double) As Double
        Dim _X As Double = 0
        Dim x1 As Double = P1(0)
        Dim x2 As Double = P2(0)
        Dim y1 As Double = P1(1)
        Dim y2 As Double = P2(1)

        _X = x1 + ((x1 - x2) / (y1 - y2)) * (Y - y1)
        _X = Math.Round(_X, 3)
        Return _X
    End Function

    ''' <summary>
    ''' Produces the same rounded midpoint as GetMiddlePoint.
    ''' </summary>
    Public Shared Function Eq02_Pm(P1 As Double(), P2 As Double()) As Double()
        Dim _Pm As Double() = Nothing

        Dim x1 As Double = P1(0)
        Dim x2 As Double = P2(0)
        Dim y1 As Double = P1(1)
        Dim y2 As Double = P2(1)
        Dim xm As Double = 0
        Dim ym As Double = 0

        xm = (x1 + x2) * 0.5
        xm = Math.Round(xm, 3)
        ym = (y1 + y2) * 0.5
        ym = Math.Round(ym, 3)
        
        _Pm = New Double(1) {}
        _Pm(0) = xm
        _Pm(1) = ym
        
        Return _Pm
    End Function

End Class
End Namespace

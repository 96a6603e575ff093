' Gives degree-based versions of the six basic trigonometric functions, each with a single-value
' and an array overload. Forward functions convert the angle with the inherited DegToRad before
' calling Math, while inverse functions call Math on the ratio and convert the radian result back
' with RadToDeg. All members are Shared and keep no state.
Namespace Trigonometry
    Public NotInheritable Class Degrees
        Inherits Base
#Region "Cos"
        ''' <summary>
        ''' Math.Cos expects radians, so the angle is converted first; for example 60 degrees
        ''' becomes about 1.0472 radians, whose cosine is about 0.5.
        ''' </summary>
        Public Overloads Shared Function Cos(ByVal d As Double) As Double
            Dim result As Double = 0
            Dim radians As Double = DegToRad(d)
            result = Math.Cos(radians)
            Return result
        End Function
        Public Overloads Shared Function Cos(ByVal d() As Double) As Double()
            Dim result As New List(Of Double)
            ' The whole array is converted in one DegToRad call, then each radian value is mapped
            ' in order, giving one result per converted element.
            Dim radians() As Double = DegToRad(d)
            Dim newCos As Double = 0
            For Each radian As Double In radians
                newCos = Math.Cos(radian)
                result.Add(newCos)
            Next
            Return result.ToArray()
        End Function
#End Region

#Region "Sin"
        Public Overloads Shared Function Sin(ByVal d As Double) As Double
            Dim result As Double = 0
            Dim radians As Double = DegToRad(d)
            result = Math.Sin(radians)
            Return result
        End Function
        Public Overloads Shared Function Sin(ByVal d() As Double) As Double()
            Dim result As New List(Of Double)
            Dim radians() As Double = DegToRad(d)
            Dim newSin As Double = 0
            For Each radian As Double In radians
                newSin = Math.Sin(radian)
                result.Add(newSin)
            Next
            Return result.ToArray()
        End Function
#End Region

#Region "Tan"
        Public Overloads Shared Function Tan(ByVal d As Double) As Double
            Dim result As Double = 0
            ' Near 90 or 270 degrees Math.Tan returns a very large finite value rather than
            ' infinity, because pi/2 has no exact double.
            Dim radians As Double = DegToRad(d)
            result = Math.Tan(radians)
            Return result
        End Function
        Public Overloads Shared Function Tan(ByVal d() As Double) As Double()
            Dim result As New List(Of Double)
            Dim radians() As Double = DegToRad(d)
            Dim newTan As Double = 0
            For Each radian As Double In radians
                newTan = Math.Tan(radian)
                result.Add(newTan)
            Next
            Return result.ToArray()
        End Function
#End Region

#Region "Acos"
        Public Overloads Shared Function Acos(ByVal d As Double) As Double
            ' Debug.Assert checks only in debug builds; in a release build a value outside -1 to 1
            ' reaches Math.Acos, which returns NaN, and that NaN is passed to RadToDeg.
            Debug.Assert(d <= 1)
            Debug.Assert(d >= -1)
            Dim result As Double = 0
            Dim radians As Double = 0
            ' Math.Acos returns radians from 0 to pi, so the result is 0 to 180 degrees; for
            ' example 0.5 gives about 1.0472 radians, which is 60 degrees.
            radians = Math.Acos(d)
            result = Base.RadToDeg(radians)
            Return result
        End Function
        Public Overloads Shared Function Acos(ByVal d() As Double) As Double()
            Dim result As New List(Of Double)
            Dim newAcos As Double = 0
            ' All radian results are collected first and converted in a single RadToDeg call
            ' afterwards; a Nothing array makes For Each throw NullReferenceException.
            For Each _d As Double In d
                Debug.Assert(_d <= 1)
                Debug.Assert(_d >= -1)
                newAcos = Math.Acos(_d)
                result.Add(newAcos)
            Next
            Dim newRes As Double() = RadToDeg(result.ToArray)
            Return newRes
        End Function
#End Region

#Region "Asin"
        Public Overloads Shared Function Asin(ByVal d As Double) As Double
            Debug.Assert(d <= 1)
            Debug.Assert(d >= -1)
            Dim result As Double = 0
            Dim radians As Double = 0
            ' Math.Asin returns radians from -pi/2 to pi/2, so the result lies between -90 and 90
            ' degrees.
            radians = Math.Asin(d)
            result = Base.RadToDeg(radians)
            Return result
        End Function
        Public Overloads Shared Function Asin(ByVal d() As Double) As Double()
            Dim result As New List(Of Double)
            Dim newAsin As Double = 0
            For Each _d As Double In d
                Debug.Assert(_d <= 1)
                Debug.Assert(_d >= -1)
                newAsin = Math.Asin(_d)
                result.Add(newAsin)
            Next
            Dim Res As Double() = Base.RadToDeg(result.ToArray)
            Return res
        End Function
#End Region

#Region "Atan"
        ''' <summary>
        ''' There is no range assert because every finite ratio has an arctangent; finite input
        ''' gives a result strictly between -90 and 90 degrees.
        ''' </summary>
        Public Overloads Shared Function Atan(ByVal d As Double) As Double
            Dim result As Double = 0
            Dim radians As Double = 0
            radians = Math.Atan(d)
            result = Base.RadToDeg(radians)
            Return result
        End Function
        Public Overloads Shared Function Atan(ByVal d() As Double) As Double()
            Dim result As New List(Of Double)
            Dim newatan As Double = 0
            For Each _d As Double In d
                newatan = Math.Atan(_d)
                result.Add(newatan)
            Next
            Dim Res As Double() = Base.RadToDeg(result.ToArray)
            Return res
        End Function
#End Region

    End Class
End Namespace

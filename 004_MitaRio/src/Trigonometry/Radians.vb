' Gives radian-based versions of the six basic trigonometric functions, each with a single-value
' and an array overload. Forward functions pass angles straight to Math, and inverse functions
' return Math's radian results unchanged, so the inherited conversion helpers are not used here.
' All members are Shared and keep no state.
Namespace Trigonometry
    Public NotInheritable Class Radians
        Inherits Base
#Region "Cos"
        Public Overloads Shared Function Cos(ByVal d As Double) As Double
            Dim result As Double = 0
            result = Math.Cos(d)
            Return result
        End Function
        Public Overloads Shared Function Cos(ByVal d() As Double) As Double()
            Dim result As New List(Of Double)
            ' This only names the same array under a second variable, so no copy is made; the
            ' caller's array is still left unchanged because results go into a new list.
            Dim radians() As Double = d
            Dim newSin As Double = 0
            For Each radian As Double In radians
                newSin = Math.Cos(radian)
                result.Add(newSin)
            Next
            Return result.ToArray()
        End Function
#End Region

#Region "Sin"
        Public Overloads Shared Function Sin(ByVal d As Double) As Double
            Dim result As Double = 0
            result = Math.Sin(d)
            Return result
        End Function
        Public Overloads Shared Function Sin(ByVal d() As Double) As Double()
            Dim result As New List(Of Double)
            Dim radians() As Double = d
            Dim newSin As Double = 0
            ' A Nothing array makes For Each throw NullReferenceException; an empty array yields
            ' an empty result.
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
            ' For example Math.Tan(Math.PI / 4) gives about 1; near pi/2 the result is very large
            ' but finite, because pi/2 has no exact double.
            result = Math.Tan(d)
            Return result
        End Function
        Public Overloads Shared Function Tan(ByVal d() As Double) As Double()
            Dim result As New List(Of Double)
            Dim radians() As Double = d
            Dim newSin As Double = 0
            For Each radian As Double In radians
                newSin = Math.Tan(radian)
                result.Add(newSin)
            Next
            Return result.ToArray()
        End Function
#End Region

#Region "Acos"
        Public Overloads Shared Function Acos(ByVal d As Double) As Double
            ' Debug.Assert checks the -1 to 1 domain only in debug builds; in a release build an
            ' out-of-range value makes Math.Acos return NaN.
            Debug.Assert(d <= 1)
            Debug.Assert(d >= -1)
            Dim result As Double = 0
            ' The result is in radians from 0 to pi; for example 0.5 gives about 1.0472.
            result = Math.Acos(d)
            Return result
        End Function
        Public Overloads Shared Function Acos(ByVal d() As Double) As Double()
            Dim result As New List(Of Double)
            Dim newAcos As Double = 0
            For Each _d As Double In d
                Debug.Assert(_d <= 1)
                Debug.Assert(_d >= -1)
                newAcos = Math.Acos(_d)
                result.Add(newAcos)
            Next
            Return result.ToArray
        End Function
#End Region

#Region "Asin"
        Public Overloads Shared Function Asin(ByVal d As Double) As Double
            Debug.Assert(d <= 1)
            Debug.Assert(d >= -1)
            Dim result As Double = 0
            ' The result is in radians from -pi/2 to pi/2.
            result = Math.Asin(d)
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
            Return result.ToArray
        End Function
#End Region

#Region "Atan"
        ''' <summary>
        ''' Any finite input is valid, so there is no range assert; results lie strictly between
        ''' -pi/2 and pi/2.
        ''' </summary>
        Public Overloads Shared Function Atan(ByVal d As Double) As Double
            Dim result As Double = 0
            result = Math.Atan(d)
            Return result
        End Function
        Public Overloads Shared Function Atan(ByVal d() As Double) As Double()
            Dim result As New List(Of Double)
            Dim newatan As Double = 0
            For Each _d As Double In d
                ' Each arctangent is added in input order, so result index i belongs to input
                ' element i.
                newatan = Math.Atan(_d)
                result.Add(newatan)
            Next
            Return result.ToArray
        End Function
#End Region

    End Class
End Namespace

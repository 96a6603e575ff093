Namespace Algebra
''' <summary>
''' Holds only Shared helpers over Double arrays and keeps no state, so the empty public constructor
''' is never needed to call them. Most helpers build a new List and return it as an array, so the
''' caller's input stays untouched. MinToMax is the exception: it reorders the caller's array.
''' </summary>
Public NotInheritable Class Vector2
  Public Sub New()
  End Sub


  ''' <summary>
  ''' Returns False only for negative n, so zero counts as positive. The asserts that call it
  ''' therefore accept n = 0, which yields an empty array.
  ''' </summary>
  Public Shared Function IsPositive(n As Integer) As Boolean
    Dim i As Boolean = True
    If n < 0 Then
      i = False
    End If
    Return i
  End Function


#Region "VECTORES CON n ELEMENTOS"

  ''' <summary>
  ''' Builds an array of n copies of lambda, for example n = 3 and lambda = 2.5 give {2.5, 2.5,
  ''' 2.5}. With the default lambda it gives a vector of ones. Debug.Assert checks only in debug
  ''' builds.
  ''' </summary>
  Public Shared Function GetArray_n(n As Integer, Optional lambda As Double = 1) As Double()
    Debug.Assert(IsPositive(n))
    Dim _Vector As Double() = New Double(n - 1) {}
    For i As Integer = 0 To n - 1
      _Vector(i) = lambda
    Next
    Return _Vector
  End Function


  ''' <summary>
  ''' Fills each slot with its own index, so n = 4 gives {0, 1, 2, 3}; n itself is not included.
  ''' </summary>
  Public Shared Function GetArray_0_To_n(n As Integer) As Double()
    Debug.Assert(IsPositive(n))
    Dim _Vector As Double() = Nothing
    _Vector = New Double(n - 1) {}
    For i As Integer = 0 To n - 1
      _Vector(i) = i
    Next
    Return _Vector
  End Function


  ''' <summary>
  ''' Sorts ascending in place and returns the same array reference, so the caller's array changes
  ''' too. Each outer pass does a forward sweep and then a backward sweep. Each pass fixes at least
  ''' one largest value at the end and one smallest at the start, so n \ 2 passes are enough.
  ''' Tracing {3, 1, 2}: one pass, the forward sweep gives {1, 3, 2} and then {1, 2, 3}. Empty and
  ''' one-element arrays skip the loop.
  ''' </summary>
  Public Shared Function MinToMax(v1 As Double()) As Double()
    Dim minTemp As Double = 0
    Dim maxTemp As Double = 0
    Dim n As Integer = v1.Count()

    For pass As Integer = 1 To n \ 2
    ' The forward sweep swaps adjacent pairs into min/max order, carrying the largest value it
    ' meets toward the end. It covers the whole range on every pass.
    For j As Integer = 0 To n - 2
      minTemp = Math.Min(v1(j), v1(j + 1))
      maxTemp = Math.Max(v1(j), v1(j + 1))
      v1(j) = minTemp
      v1(j + 1) = maxTemp
    Next

    ' The backward sweep carries the smallest value it meets down to index 0.
    For j As Integer = n - 1 To 1 Step -1
      minTemp = Math.Min(v1(j), v1(j - 1))
      maxTemp = Math.Max(v1(j), v1(j - 1))
      v1(j) = maxTemp
      v1(j - 1) = minTemp
    Next
    Next

    Return v1
  End Function

  ''' <summary>
  ''' Copies into a List before sorting, so unlike MinToMax the input array keeps its order. The
  ''' empty initial array is always replaced.
  ''' </summary>
  Public Shared Function Order_MinToMax(v1 As Double()) As Double()
    Dim _result As Double() = New Double(-1) {}
    Dim lista As List(Of Double) = v1.ToList()
    lista.Sort()
    _result = lista.ToArray()
    Return _result
  End Function

  ''' <summary>
  ''' Gets descending order by sorting ascending and then reversing. For {2, 5, 1} this gives {5, 2,
  ''' 1}.
  ''' </summary>
  Public Shared Function Order_MaxToMin(v1 As Double()) As Double()
    Dim _result As Double() = New Double(-1) {}
    Dim lista As List(Of Double) = v1.ToList()
    lista.Sort()
    lista.Reverse()
    _result = lista.ToArray()
    Return _result
  End Function

  ''' <summary>
  ''' Adds scalar to each element, for example Plus(1, {2, 3}) = {3, 4]. The assert rejects an empty
  ''' array only in debug builds.
  ''' </summary>
  Public Shared Function Plus(scalar As Double, v1 As Double()) As Double()
    Debug.Assert(v1.Count() > 0)
    Dim resultVector1 As New List(Of Double)()
    Dim tempSum1 As Double = 0
    For Each e As Double In v1
      tempSum1 = scalar + e
      resultVector1.Add(tempSum1)
    Next

    Return resultVector1.ToArray()
  End Function

  ''' <summary>
  ''' Gives the same values as the scalar-first overload, because addition does not depend on order.
  ''' </summary>
  Public Shared Function Plus(v1 As Double(), scalar As Double) As Double()
    Debug.Assert(v1.Count() > 0)
    Dim resultVector1 As New List(Of Double)()
    Dim tempSum1 As Double = 0
    For Each e As Double In v1
      tempSum1 = e + scalar
      resultVector1.Add(tempSum1)
    Next

    Return resultVector1.ToArray()
  End Function

  ''' <summary>
  ''' Adds element by element, with the length taken from v1. In a release build, a shorter v2
  ''' throws IndexOutOfRangeException and a longer v2 has its extra elements ignored. For example
  ''' {1, 2} plus {10, 20} gives {11, 22}.
  ''' </summary>
  Public Shared Function Plus(v1 As Double(), v2 As Double()) As Double()
    Debug.Assert(v1.Count() = v2.Count())
    Dim len As Integer = v1.Count()
    Dim resultVector2 As New List(Of Double)()
    Dim tempSum2 As Double = 0
    For j As Integer = 0 To len - 1
      tempSum2 = v1(j) + v2(j)
      resultVector2.Add(tempSum2)
    Next
    Return resultVector2.ToArray()
  End Function

  ''' <summary>
  ''' Sums three arrays element by element, with the same length rule as the two-array overload.
  ''' </summary>
  Public Shared Function Plus(v1 As Double(), v2 As Double(), v3 As Double()) As Double()
    Debug.Assert(v1.Count() = v2.Count())
    Debug.Assert(v1.Count() = v3.Count())
    Dim len As Integer = v1.Count()
    Dim resultVector2 As New List(Of Double)()
    Dim tempSum2 As Double = 0
    For j As Integer = 0 To len - 1
      tempSum2 = v1(j) + v2(j) + v3(j)
      resultVector2.Add(tempSum2)
    Next

    Return resultVector2.ToArray()
  End Function

#Region "Multiplicacion"

  ''' <summary>
  ''' Scales each element, for example Prod(2, {1, 3}) = {2, 6}.
  ''' </summary>
  Public Shared Function Prod(scalar As Double, v1 As Double()) As Double()
    Debug.Assert(v1.Count() > 0)
    Dim resultVector1 As New List(Of Double)()
    Dim tempSum1 As Double = 0
    For Each e As Double In v1
      tempSum1 = e * scalar
      resultVector1.Add(tempSum1)
    Next
    Return resultVector1.ToArray()
  End Function

  Public Shared Function Prod(v1 As Double(), scalar As Double) As Double()
    Debug.Assert(v1.Count() > 0)
    Dim resultVector1 As New List(Of Double)()
    Dim tempSum1 As Double = 0
    For Each e As Double In v1
      tempSum1 = e * scalar
      resultVector1.Add(tempSum1)
    Next
    Return resultVector1.ToArray()

  End Function

  ''' <summary>
  ''' Multiplies element by element, so {2, 3} and {4, 5} give {8, 15} and not the dot product 23.
  ''' Pass the result to Summation to get the dot product.
  ''' </summary>
  Public Shared Function Prod(v1 As Double(), v2 As Double()) As Double()
    Debug.Assert(v1.Count() = v2.Count())
    Dim len As Integer = v1.Count()
    Dim resultVector2 As New List(Of Double)()
    Dim tempSum2 As Double = 0
    For j As Integer = 0 To len - 1
      tempSum2 = v1(j) * v2(j)
      resultVector2.Add(tempSum2)
    Next
    Return resultVector2.ToArray()
  End Function


  Public Shared Function Prod(v1 As Double(), v2 As Double(), v3 As Double()) As Double()
    Debug.Assert(v1.Count() = v2.Count())
    Debug.Assert(v1.Count() = v3.Count())
    Dim len As Integer = v1.Count()
    Dim resultVector2 As New List(Of Double)()
    Dim tempSum2 As Double = 0
    For j As Integer = 0 To len - 1
      tempSum2 = v1(j) * v2(j) * v3(j)
      resultVector2.Add(tempSum2)
    Next
    Return resultVector2.ToArray()
  End Function

  ''' <summary>
  ''' Returns v1(j) * v2(j) * scalar. The overload at 195 returns the same values with the scalar
  ''' first.
  ''' </summary>
  Public Shared Function Prod(v1 As Double(), v2 As Double(), scalar As Double) As Double()
    Debug.Assert(v1.Count() = v2.Count())
    Dim len As Integer = v1.Count()
    Dim resultVector2 As New List(Of Double)()
    Dim tempSum2 As Double = 0
    For j As Integer = 0 To len - 1
      tempSum2 = v1(j) * v2(j) * scalar
      resultVector2.Add(tempSum2)
    Next
    Return resultVector2.ToArray()
  End Function


  Public Shared Function Prod(scalar As Double, v1 As Double(), v2 As Double()) As Double()
    Debug.Assert(v1.Count() = v2.Count())
    Dim len As Integer = v1.Count()
    Dim resultVector2 As New List(Of Double)()
    Dim tempSum2 As Double = 0
    For j As Integer = 0 To len - 1
      tempSum2 = v1(j) * v2(j) * scalar
      resultVector2.Add(tempSum2)
    Next
    Return resultVector2.ToArray()
  End Function
#End Region

#Region "Resta"
  ''' <summary>
  ''' Order matters here, unlike Plus. Rest(10, {1, 4}) = {9, 6}, while Rest({1, 4}, 10) = {-9, -6}.
  ''' </summary>
  Public Shared Function Rest(scalar As Double, v1 As Double()) As Double()
    Debug.Assert(v1.Count() > 0)
    Dim resultVector1 As New List(Of Double)()
    Dim tempSum1 As Double = 0
    For Each e As Double In v1
      tempSum1 = scalar - e
      resultVector1.Add(tempSum1)
    Next
    Return resultVector1.ToArray()
  End Function


  Public Shared Function Rest(v1 As Double(), scalar As Double) As Double()
    Debug.Assert(v1.Count() > 0)
    Dim resultVector1 As New List(Of Double)()
    Dim tempSum1 As Double = 0
    For Each e As Double In v1
      tempSum1 = e - scalar
      resultVector1.Add(tempSum1)
    Next
    Return resultVector1.ToArray()
  End Function

  ''' <summary>
  ''' Subtracts v2 from v1 element by element, so {5, 5} minus {1, 2} gives {4, 3}.
  ''' </summary>
  Public Shared Function Rest(v1 As Double(), v2 As Double()) As Double()
    Debug.Assert(v1.Count() = v2.Count())
    Dim len As Integer = v1.Count()
    Dim resultVector2 As New List(Of Double)()
    Dim tempSum2 As Double = 0
    For j As Integer = 0 To len - 1
      tempSum2 = v1(j) - v2(j)
      resultVector2.Add(tempSum2)
    Next
    Return resultVector2.ToArray()
  End Function
#End Region

  ''' <summary>
  ''' Starts from 0 and adds every element, so {1, 2, 3} gives 6.
  ''' </summary>
  Public Shared Function Summation(v1 As Double()) As Double
    Debug.Assert(v1.Count() > 0)
    Dim len As Integer = v1.Count()
    Dim result As Double = 0
    For j As Integer = 0 To len - 1
      result += v1(j)
    Next
    Return result
  End Function

  ''' <summary>
  ''' Starts from 1 so the first multiplication keeps v1(0). For example {2, 3, 4} gives 24.
  ''' </summary>
  Public Shared Function Product(v1 As Double()) As Double
    Debug.Assert(v1.Count() > 0)
    Dim len As Integer = v1.Count()
    Dim result As Double = 1
    For j As Integer = 0 To len - 1
      result *= v1(j)
    Next
    Return result
  End Function


  ''' <summary>
  ''' Concatenates in argument order, so {1} and {2, 3} give {1, 2, 3}. Each part must be non-empty
  ''' in debug builds.
  ''' </summary>
  Public Shared Function Join(v1 As Double(), v2 As Double()) As Double()
    Debug.Assert(v1.Count() > 0)
    Debug.Assert(v2.Count() > 0)
    Dim jointVector2 As New List(Of Double)()
    jointVector2.AddRange(v1.ToList())
    jointVector2.AddRange(v2.ToList())
    Return jointVector2.ToArray()
  End Function

  Public Shared Function Join(v1 As Double(), v2 As Double(), v3 As Double()) As Double()
    Debug.Assert(v1.Count() > 0)
    Debug.Assert(v2.Count() > 0)
    Debug.Assert(v3.Count() > 0)
    Dim jointVector2 As New List(Of Double)()
    jointVector2.AddRange(v1.ToList())
    jointVector2.AddRange(v2.ToList())
    jointVector2.AddRange(v3.ToList())
    Return jointVector2.ToArray()
  End Function


  ''' <summary>
  ''' Math.Truncate drops the fraction toward zero, so 2.7 becomes 2 and -2.7 becomes -2.
  ''' </summary>
  Public Shared Function Trunc(v1 As Double()) As Double()
    Debug.Assert(v1.Count() > 0)
    Dim resultTrunc As New List(Of Double)()
    Dim tempTrunc As Double = 0
    For Each e As Double In v1
      tempTrunc = Math.Truncate(e)
      resultTrunc.Add(tempTrunc)
    Next
    Return resultTrunc.ToArray()
  End Function

  Public Shared Function Abs(v1 As Double()) As Double()
    Debug.Assert(v1.Count() >= 1)
    Dim resultAbs As New List(Of Double)()
    Dim tempAbs As Double = 0
    For Each e As Double In v1
      tempAbs = Math.Abs(e)
      resultAbs.Add(tempAbs)
    Next
    Return resultAbs.ToArray()
  End Function

  Public Shared Function Pow(v1 As Double(), n As Double) As Double()
    Debug.Assert(v1.Count() > 0)
    Dim resultPowe As New List(Of Double)()
    Dim tempPow As Double = 0
    For Each e As Double In v1
      tempPow = Math.Pow(e, n)
      resultPowe.Add(tempPow)
    Next

    Return resultPowe.ToArray()
  End Function

  ''' <summary>
  ''' Math.Round with n decimals uses round-half-to-even by default, so 2.5 with n = 0 gives 2 and
  ''' 3.5 gives 4.
  ''' </summary>
  Public Shared Function Round(v1 As Double(), n As Integer) As Double()
    Debug.Assert(v1.Count() > 0)
    Dim resultPowe As New List(Of Double)()
    Dim tempPow As Double = 0
    For Each e As Double In v1
      tempPow = Math.Round(e, n)
      resultPowe.Add(tempPow)
    Next
    Return resultPowe.ToArray()
  End Function

  ''' <summary>
  ''' Delegates to Trunc, so negative values move toward zero: -2.7 gives -2, not -3.
  ''' </summary>
  Public Shared Function RoundMin(v1 As Double()) As Double()
    Debug.Assert(v1.Count() > 0)
    Dim result1 As Double() = Vector2.Trunc(v1)
    Return result1

  End Function

  ''' <summary>
  ''' Moves fractional values away from zero, and whole numbers stay unchanged. Trunc moves toward
  ''' zero, so only positive fractions satisfy v1(i) &gt; e and only negative fractions satisfy
  ''' v1(i) &lt; e. For example {2.3, -2.3, 4} gives {3, -3, 4}.
  ''' </summary>
  Public Shared Function RoundMax(v1 As Double()) As Double()
    Debug.Assert(v1.Count() > 0)
    Dim len As Integer = v1.Count()
    Dim resultVector2 As New List(Of Double)()
    Dim v As Double = 0
    Dim trincas As Double() = Vector2.Trunc(v1)
    For i As Integer = 0 To len - 1
      Dim e As Double = trincas(i)
      If v1(i) > e Then
        v = e + 1
      Else
        If v1(i) < e Then
          v = e - 1
        Else
          v = e
        End If
      End If
      resultVector2.Add(v)

    Next
    Return resultVector2.ToArray()
  End Function

  ''' <summary>
  ''' Uses LINQ Max on a List copy; an empty array throws InvalidOperationException.
  ''' </summary>
  Public Shared Function MaxValue(v1 As Double()) As Double
    Dim _result As Double = 0
    Dim p = v1.ToList()
    _result = p.Max()
    Return _result
  End Function

  ''' <summary>
  ''' Mirrors MaxValue with Min, and an empty array throws in the same way.
  ''' </summary>
  Public Shared Function MinValue(v1 As Double()) As Double
    Dim _result As Double = 0
    Dim p = v1.ToList()
    _result = p.Min()
    Return _result
  End Function


#End Region

End Class
End Namespace

' Shared helpers for dense matrices stored as jagged Double arrays, where A(i) is row i and the
' column count is read from the first row alone. Shape helpers (CountRows, CountCols, Size) and
' builders (GetArray_n, GetMatrix_m_by_n) feed the arithmetic routines: products, sums, diagonal,
' trace, transpose and a Gaussian elimination solver for an augmented system. Preconditions are
' checked with Debug.Assert, so they are tested only in debug builds. Several routines hand row
' and column work to Vector2's Prod and Summation.
Option Explicit On
Option Strict On
Namespace Algebra
Public NotInheritable Class Matrix2

    Public Shared Function CountCols(ByVal A As Double()()) As Integer
        Debug.Assert(A.Count > 0)
        Dim n As Integer = 0
        Try
            ' Only row 0 is measured, so rows are assumed to share its length; if reading it
            ' throws, a message box shows the error and 0 is returned.
            n = A(0).Count
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return n
    End Function

    Public Shared Function CountRows(ByVal A As Double()()) As Integer
        Debug.Assert(Not IsNothing(A))
        Dim m As Integer = 0
        Try
            m = A.Count
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return m
    End Function
    ''' <summary>
    ''' Returns {rows, cols}; a 3 x 4 matrix gives {3, 4}.
    ''' </summary>
    Public Shared Function Size(ByVal A As Double()()) As Integer()
        Dim array(1) As Integer
        array(0) = CountRows(A)
        array(1) = CountCols(A)
        Return array
    End Function
    Public Shared Function IsSquare(ByVal A As Double()()) As Boolean
        Dim check As Boolean = False
        If CountCols(A) = CountRows(A) Then
            check = True
        End If
        Return check
    End Function

    ''' <summary>
    ''' Zero counts as positive here, so the index asserts below accept 0.
    ''' </summary>
    Public Shared Function IsPositive(ByVal n As Integer) As Boolean
        Dim check As Boolean = True
        If (n < 0) Then
            check = False
        End If
        Return check
    End Function

    Public Shared Function IsProductPosible(ByVal A As Double()(), ByVal B As Double()()) As Boolean
        Dim check As Boolean = False
        If (CountCols(A) = CountRows(B)) Then
            check = True
        End If
        Return check
    End Function

    Public Shared Function GetArrayVectors(ByVal m As Integer) As Double()()
        Debug.Assert(IsPositive(m))
        ' Rows start as Nothing; callers must fill each one before use.
        Dim array(m - 1)() As Double
        Return array
    End Function


    ''' <summary>
    ''' lambda is an Integer, so the fill value is always a whole number.
    ''' </summary>
    Public Shared Function GetArray_n(ByVal n As Integer, Optional ByVal lambda As Integer = 1) As Double()
        Debug.Assert(IsPositive(n))
        Dim array(n - 1) As Double
        For j As Integer = 0 To n - 1
            array(j) = lambda
        Next
        Return array
    End Function


    Public Shared Function GetArray_Col(ByVal A As Double()(), ByVal n As Integer) As Double()
        Debug.Assert(IsPositive(n))
        Dim m As Integer = CountRows(A)
        ' The ones fill is only a placeholder; each slot is overwritten with A(i)(n).
        Dim array_col() As Double = GetArray_n(m, 1)
        For i As Integer = 0 To m - 1
            array_col(i) = A(i)(n)
        Next
        Return array_col
    End Function

    Public Shared Function GetArray_Row(ByVal A As Double()(), ByVal n As Integer) As Double()
        Debug.Assert(IsPositive(n))
        ' The row itself is returned, not a copy, so writing to the result changes A.
        Dim array_row() As Double = A(n)
        Return array_row
    End Function
    Public Shared Function GetMatrix_m_by_n(ByVal m As Integer, ByVal n As Integer, Optional ByVal scalar As Integer = 1) As Double()()
        Debug.Assert(m > 0)
        Debug.Assert(n > 0)
        Dim matrix()() As Double = GetArrayVectors(m)
        Dim array() As Double = GetArray_n(n, scalar)
        For i As Integer = 0 To m - 1
            ' Every row refers to the one array from GetArray_n; the callers in this class assign
            ' a fresh array to each row before returning.
            matrix(i) = array
        Next
        Return matrix
    End Function

    Public Shared Function Prod(ByVal A As Double()(), ByVal B As Double()()) As Double()()
        Debug.Assert(IsProductPosible(A, B))
        Dim m As Integer = CountRows(A)
        Dim n As Integer = CountCols(B)
        Dim matrix()() As Double = GetMatrix_m_by_n(m, n, 0)
        Dim array() As Double = Nothing
        Dim array_B() As Double = Nothing
        Dim array_A() As Double = Nothing
        For i As Integer = 0 To m - 1
            array_A = GetArray_Row(A, i)
            ' A new array per row keeps rows of the result independent of each other.
            array = GetArray_n(n)
            For j As Integer = 0 To n - 1
                array_B = GetArray_Col(B, j)
                ' Entry (i, j) is Vector2.Summation of Vector2.Prod applied to row i of A and
                ' column j of B; column j is rebuilt for every i.
                array(j) = Vector2.Summation(Vector2.Prod(array_A, array_B))
            Next
            matrix(i) = array
        Next
        Return matrix
    End Function

    Public Shared Function Prod(ByVal A As Double()(), ByVal scalar As Double) As Double()()
        Debug.Assert(A.Count > 0)
        Debug.Assert(A(0).Count > 0)
        Dim m As Integer = Size(A)(0)
        Dim n As Integer = Size(A)(1)
        Dim matrix()() As Double = GetMatrix_m_by_n(m, n)
        Dim array() As Double = Vector2.GetArray_n(n, 1.0)
        Dim array_A(-1) As Double
        For i As Integer = 0 To m - 1
            array_A = GetArray_Row(A, i)
            array = Vector2.Prod(array_A, scalar)
            matrix(i) = array
        Next
        Return matrix
    End Function


    Public Shared Function Summation(ByVal A As Double()()) As Double
        Dim m As Integer = CountRows(A)
        Dim n As Integer = CountCols(A)
        Dim suma As Double = 0
        Dim array_rows() As Double
        ' Row totals are collected first, then summed once more for the grand total.
        Dim array() As Double = GetArray_n(m, 0)
        For i As Integer = 0 To m - 1
            array_rows = A(i)
            array(i) = Vector2.Summation(array_rows)
        Next
        suma = Vector2.Summation(array)
        Return suma
    End Function


    ''' <summary>
    ''' Despite the name, entry i is the sum of column i, so the result has one value per column.
    ''' </summary>
    Public Shared Function SummationRows(ByVal A As Double()()) As Double()
        Dim array_col() As Double
        Dim n As Integer = CountCols(A)
        Dim array_sum() As Double = GetArray_n(n, 1)
        array_col = Nothing
        Dim suma As Double = Nothing
        For i As Integer = 0 To n - 1
            array_col = GetArray_Col(A, i)
            suma = Vector2.Summation(array_col)
            array_sum(i) = suma
        Next
        Return array_sum
    End Function


    Public Shared Function Diagonal(ByVal A As Double()()) As Double()
        Debug.Assert(IsSquare(A))
        Dim m As Integer = CountRows(A)
        Dim array() As Double = GetArray_n(m, 0)
        For i As Integer = 0 To m - 1
            ' Reads A(i)(i) for each row; Trace sums these values.
            array(i) = A(i)(i)
        Next
        Return array
    End Function

    Public Shared Function Trace(ByVal A As Double()()) As Double
        Dim sum As Double = 0
        Dim Diagonal_A() As Double = Nothing
        Diagonal_A = Diagonal(A)
        sum = Vector2.Summation(Diagonal_A)
        Return sum
    End Function

    Public Shared Function Transpose(ByVal A As Double()()) As Double()()
        Debug.Assert(IsPositive(CountCols(A)))
        Dim m As Integer = CountRows(A)
        Dim n As Integer = CountCols(A)
        ' The n x m result starts from GetMatrix_m_by_n, but each row i is replaced by column i of
        ' A.
        Dim matrix()() As Double = GetMatrix_m_by_n(n, m, 0)
        Dim array_col() As Double = Nothing
        For i As Integer = 0 To n - 1
            array_col = GetArray_Col(A, i)
            matrix(i) = array_col
        Next
        Return matrix
    End Function


    Public Shared Function GaussSimple(ByVal A As Double()()) As Double()()
        Dim dims() As Integer = Size(A)
        Dim m As Integer = dims(0)
        ' A is the augmented m x (m + 1) system: n is the last unknown and column n + 1 the right-hand side.
        Dim n As Integer = dims(1) - 2
        ' Wrapping a column in a one-row matrix and transposing it yields an (n + 1) x 1 column
        ' matrix, so entries are addressed as C(k)(0).
        Dim C()() As Double = Transpose(New Double()() {GetArray_Col(A, n + 1)})
        Dim X()() As Double = Transpose(New Double()() {GetArray_n(n + 1, 0)})
        Dim m_ik As Double
        Dim suma As Double
        ' Only the first pivot is checked; if it is zero, the message is shown, the method waits
        ' for a line of input, and X is returned still all zeros.
        If A(0)(0) = 0 Then
            Console.WriteLine(vbLf & "*El elemento pivote a(1,1), no se puede continuar = 0:*" & vbLf)
            Console.ReadLine()
        Else
            ' Forward elimination works on A in place, so the caller's matrix is changed. Column i
            ' of lower rows is not cleared, but back substitution reads only columns to the right
            ' of the diagonal.
            For i As Integer = 0 To n - 1
                For k As Integer = i + 1 To n
                    m_ik = (A(k)(i) / A(i)(i))
                    For j As Integer = i + 1 To n
                        A(k)(j) = A(k)(j) - m_ik * A(i)(j)
                    Next
                    C(k)(0) = C(k)(0) - m_ik * C(i)(0)
                Next
            Next

            ' Example: A = {{2,1,5},{4,3,13}} gives n = 1 and C = {5,13}; m_10 = 2, A(1)(1) = 3 -
            ' 2*1 = 1, C(1) = 13 - 10 = 3, so X(1) = 3 and X(0) = (5 - 1*3)/2 = 1.
            X(n)(0) = C(n)(0) / A(n)(n)
            For i As Integer = n - 1 To 0 Step -1
                suma = 0
                ' Sums the already solved unknowns to the right of row i, weighted by the reduced
                ' coefficients.
                For j As Integer = i + 1 To n
                    suma = suma + A(i)(j) * X(j)(0)
                Next
                X(i)(0) = (C(i)(0) - suma) / A(i)(i)
            Next
        End If


        Return X
    End Function


End Class
End Namespace

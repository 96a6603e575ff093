Imports System.Windows.Forms
Imports MitaRio.Algebra
Imports MitaRio.Geometry
Imports MitaRio.Numeric
Imports MitaRio.Trigonometry

''' <summary>
''' Each expected array below is worked out by hand from v = {1.5, -2.5, 3}.
''' </summary>
Public Class VectorTests

    <Fact>
    Public Sub ArithmeticReductionsRoundingAndOrder()
        Dim v As Double() = {1.5, -2.5, 3}
        Assert.Equal(New Double() {3.5, -0.5, 5}, Vector2.Plus(v, 2))
        Assert.Equal(New Double() {3, -5, 6}, Vector2.Prod(2, v))
        Assert.Equal(New Double() {0.5, -3.5, 2}, Vector2.Rest(v, 1))
        ' The three-array Plus adds element by element; GetArray_n(3, -0.5) supplies three copies
        ' of -0.5, so 1.5+1.5-0.5 = 2.5, -2.5-2.5-0.5 = -5.5 and 3+3-0.5 = 5.5.
        Assert.Equal(New Double() {2.5, -5.5, 5.5}, Vector2.Plus(v, v, Vector2.GetArray_n(3, -0.5)))
        Assert.Equal(2, Vector2.Summation(v))
        ' 1.5 * -2.5 = -3.75, and -3.75 * 3 = -11.25.
        Assert.Equal(-11.25, Vector2.Product(v))
        Assert.Equal(3, Vector2.MaxValue(v))
        Assert.Equal(-2.5, Vector2.MinValue(v))
        ' GetArray_0_To_n(3) is expected to give {0, 1, 2}, which excludes n itself, and Join
        ' places it after v.
        Assert.Equal(New Double() {1.5, -2.5, 3, 0, 1, 2}, Vector2.Join(v, Vector2.GetArray_0_To_n(3)))
        ' For these inputs the expected values match truncation toward zero: 1.5 gives 1 and -2.5
        ' gives -2.
        Assert.Equal(New Double() {1, -2, 3}, Vector2.RoundMin(v))
        Assert.Equal(New Double() {1.5, 2.5, 3}, Vector2.Abs(v))
        Assert.Equal(New Double() {2.25, 6.25, 9}, Vector2.Pow(v, 2))
        Assert.Equal(New Double() {-2.5, 1.5, 3}, Vector2.Order_MinToMax(v))
        Assert.Equal(New Double() {3, 1.5, -2.5}, Vector2.Order_MaxToMin(v))
    End Sub

    <Fact>
    Public Sub MinToMaxSortsAnyOrder()
        Assert.Equal(New Double() {0, 1, 2, 3}, Vector2.MinToMax(New Double() {3, 2, 1, 0}))
        Assert.Equal(New Double() {-1, 0, 2, 4, 5}, Vector2.MinToMax(New Double() {5, 4, 2, 0, -1}))
    End Sub

    <Fact>
    Public Sub RoundMaxRoundsAwayFromZeroAndKeepsWholeValues()
        ' Whole values and zero stay as they are, while 2.1 moves up to 3 and -2.1 moves down to
        ' -3.
        Assert.Equal(New Double() {2, 3, -2, -3, 0}, Vector2.RoundMax(New Double() {2, 2.1, -2, -2.1, 0}))
    End Sub

End Class

Public Class MatrixTests

    <Fact>
    Public Sub ShapeProductsTransposeAndTrace()
        Dim a As Double()() = {New Double() {1, 2, 3}, New Double() {4, 5, 6}}
        ' Transposing the 2x3 matrix a gives a 3x2 matrix, so a times b is defined and yields a
        ' 2x2 result.
        Dim b As Double()() = Matrix2.Transpose(a)
        Assert.Equal(New Integer() {3, 2}, Matrix2.Size(b))
        Assert.True(Matrix2.IsProductPosible(a, b))
        Assert.False(Matrix2.IsSquare(a))
        Dim p As Double()() = Matrix2.Prod(a, b)
        ' Each entry is a row of a dotted with a row of a: 1*1+2*2+3*3 = 14, 1*4+2*5+3*6 = 32, and
        ' 4*4+5*5+6*6 = 77.
        Assert.Equal(New Double() {14, 32}, p(0))
        Assert.Equal(New Double() {32, 77}, p(1))
        Assert.Equal(New Double() {2, 4, 6}, Matrix2.Prod(a, 2.0)(0))
        Assert.Equal(New Double() {14, 77}, Matrix2.Diagonal(p))
        ' The trace is the diagonal sum, 14 + 77 = 91.
        Assert.Equal(91, Matrix2.Trace(p))
        Assert.Equal(21, Matrix2.Summation(a))
        ' Rows are added column by column, {1+4, 2+5, 3+6}; GetArray_Col then takes zero-based
        ' column 2.
        Assert.Equal(New Double() {5, 7, 9}, Matrix2.SummationRows(a))
        Assert.Equal(New Double() {3, 6}, Matrix2.GetArray_Col(a, 2))
        Assert.Equal(New Double() {7, 7}, Matrix2.GetMatrix_m_by_n(2, 2, 7)(1))
    End Sub

    <Fact>
    Public Sub GaussSimpleSolvesTheAugmentedSystem()
        ' 2x + y - z = 8, -3x - y + 2z = -11, -2x + y + 2z = -3  ->  x = 2, y = 3, z = -1
        Dim a As Double()() = {New Double() {2, 1, -1, 8}, New Double() {-3, -1, 2, -11}, New Double() {-2, 1, 2, -3}}
        ' The constants sit in the last column, and the solution is expected back as one
        ' single-element row per unknown.
        Dim x As Double()() = Matrix2.GaussSimple(a)
        Assert.Equal(3, x.Length)
        ' The third argument is the number of decimal places compared, because elimination leaves
        ' rounding error.
        Assert.Equal(2, x(0)(0), 9)
        Assert.Equal(3, x(1)(0), 9)
        Assert.Equal(-1, x(2)(0), 9)
    End Sub

End Class

Public Class GeometryTests

    <Fact>
    Public Sub LineEquationsAndPointDistances()
        Dim p1 As Double() = {0, 1}
        Dim p2 As Double() = {2, 5}
        ' The slope is rise over run, (5-1)/(2-0) = 2.
        Dim m As Double = Line.Slope(p1, p2)
        Assert.Equal(2, m)
        ' Eval_Y at x = 3 gives 1 + 2*3 = 7; Eval_X inverts this for y = 4, giving (4-1)/2 = 1.5.
        Assert.Equal(7, Line.Eval_Y(p1, m, 3))
        Assert.Equal(1.5, Line.Eval_X(p1, m, 4))
        Assert.Equal(7, Line.Eq02_Y(p1, p2, 3))
        Assert.Equal(1.5, Line.Eval_X(p1, p2, 4))
        Assert.Equal(New Double() {1, 3}, Line.GetMiddlePoint(p1, p2))
        Assert.Equal(Line.GetMiddlePoint(p1, p2), Line.Eq02_Pm(p1, p2))

        Dim a As New PointInfo(0, 0)
        Dim b As New PointInfo(3, 4)
        Assert.Equal(5, a.GetDistanceTo(b))
        Assert.Equal(4, a.GetVerticalDistanceTo(b))
        Assert.Equal(3, a.GetHorizontalDistanceTo(b))
        ' With a direct distance of 5, the expected values match sqrt(13² - 5²) = 12, and 0 when
        ' the given length equals 5.
        Assert.Equal(12, a.GetLinearDistance(13, b))
        Assert.Equal(0, a.GetLinearDistance(5, b))
        Assert.Equal(New Double() {1.5, 2}, a.GetMiddlePointTo(b).ToArray())
        ' Shifting (3, 4) by dx = 1 and dy = -1 gives (4, 3).
        Assert.Equal(New Double() {4, 3}, b.GetPointToDxDy(1, -1).ToArray())
    End Sub

End Class

Public Class TrigonometryTests

    <Fact>
    Public Sub DegreesAndRadians()
        Assert.Equal(Math.PI, Base.DegToRad(180), 12)
        Assert.Equal(New Double() {90, 180}, Base.RadToDeg(New Double() {Math.PI / 2, Math.PI}))
        Assert.Equal(0.5, Degrees.Sin(30), 12)
        Assert.Equal(0.5, Degrees.Cos(New Double() {60})(0), 12)
        Assert.Equal(1, Degrees.Tan(45), 12)
        Assert.Equal(60, Degrees.Acos(0.5), 9)
        ' The inverse functions here return their angles in degrees, so asin(1) = 90.
        Assert.Equal(New Double() {90, -90}, Degrees.Asin(New Double() {1, -1}))
        Assert.Equal(45, Degrees.Atan(1), 12)
        Assert.Equal(-1, Radians.Cos(Math.PI), 12)
        Assert.Equal(Math.PI / 4, Radians.Atan(New Double() {1})(0), 12)
    End Sub

End Class

Public Class NumericTests

    <Fact>
    Public Sub NewtonRaphsonListsEachIteration()
        ' NewtonR is expected to fill the list with one row per iteration, numbered from "1", each
        ' with five sub-items.
        Using list As New ListView()
            Dim root As Double = New NewtonRaphsonClass().NewtonR(1, list)
            Assert.Equal(0.865474, root, 5)
            Assert.InRange(list.Items.Count, 2, 10)
            Assert.Equal("1", list.Items(0).Text)
            Assert.Equal(5, list.Items(0).SubItems.Count)
            ' The second cell of the last row holds the returned root as text.
            Assert.Equal(root.ToString(), list.Items(list.Items.Count - 1).SubItems(1).Text)
        End Using
    End Sub

End Class

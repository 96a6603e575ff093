Namespace Geometry
''' <summary>
''' A mutable value type: assigning or passing it copies X and Y, so changing a copy leaves the
''' original as it was.
''' </summary>
Public Structure PointInfo


    Public X As Double
    Public Y As Double

    Public Sub New(xcoor As Double, ycoor As Double)
        Me.X = xcoor
        Me.Y = ycoor
    End Sub


    Public Function ToArray() As Double()
        Dim _Arr As Double() = New Double(1) {}
        _Arr(0) = X
        _Arr(1) = Y
        Return _Arr
    End Function

    Public Function GetDistanceTo(Preference As PointInfo) As Double
        Dim m As Double = 0
        ' Euclidean distance, computed with Math.Pow(..., 0.5) as a square root. For example (0,
        ' 0) to (3, 4) gives 5.
        m = Math.Pow((Math.Pow((Preference.X - X), 2) + Math.Pow((Preference.Y - Y), 2)), 0.5)
        Return m
    End Function

    Public Function GetVerticalDistanceTo(Preference As PointInfo) As Double
        Dim ver As Double = 0
        ver = Math.Abs(Preference.Y - Y)
        Return ver
    End Function
    Public Function GetHorizontalDistanceTo(Preference As PointInfo) As Double
        Dim hor As Double = 0
        hor = Math.Abs(Preference.X - X)
        Return hor
    End Function

    ''' <summary>
    ''' Returns the other leg of a right triangle whose hypotenuse is Diagonal and whose one leg is
    ''' the distance. Diagonal 5 with distance 3 gives 4. If the distance is at least Diagonal, it
    ''' returns 0.
    ''' </summary>
    Public Function GetLinearDistance(Diagonal As Double, PReference As PointInfo) As Double
        Dim l As Double = 0
        Dim d As Double = 0
        d = GetDistanceTo(PReference)
        If d < Diagonal Then
            l = (Math.Pow((Math.Pow(Diagonal, 2) - Math.Pow(d, 2)), 0.5))
        End If

        Return l
    End Function

    Public Function GetMiddlePointTo(Preference As PointInfo) As PointInfo
        Return New PointInfo(((X + Preference.X) * 0.5), ((Y + Preference.Y) * 0.5))
    End Function

    ''' <summary>
    ''' Offsets by Dx and Dy. With both defaults it returns an equal copy.
    ''' </summary>
    Public Function GetPointToDxDy(Optional Dx As Double = 0, Optional Dy As Double = 0) As PointInfo
        Return New PointInfo((X + Dx), (Y + Dy))
    End Function

End Structure
End Namespace

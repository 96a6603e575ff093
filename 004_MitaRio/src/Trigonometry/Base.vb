Imports MitaRio.Algebra

Namespace Trigonometry
''' <summary>
''' MustInherit with a protected constructor, so no Base instance can be created directly. Its
''' Shared conversions are called as Base.DegToRad and Base.RadToDeg.
''' </summary>
Public MustInherit Class [Base]

    Protected Sub New()
    End Sub


    Public Shared Function DegToRad(d As Double) As Double
        Dim r As Double = 0
        ' Multiplies by π/180, so 180 degrees gives π.
        r = ((d * Math.PI) / 180)
        Return r
    End Function

    Public Shared Function RadToDeg(d As Double) As Double
        Dim e As Double = 0
        e = ((d * 180) / Math.PI)
        Return e
    End Function

    ''' <summary>
    ''' Scales every element through Vector2.Prod and returns a new array. An empty input trips
    ''' Prod's assert in debug builds.
    ''' </summary>
    Public Shared Function DegToRad(d As Double()) As Double()
        Dim r As Double() = Nothing
        Dim PiRatio As Double = Math.PI / 180

        r = Vector2.Prod(d, PiRatio)
        Return r
    End Function

    Public Shared Function RadToDeg(d As Double()) As Double()
        Dim e As Double() = Nothing
        Dim RatioPi As Double = 180 / Math.PI
        e = Vector2.Prod(d, RatioPi)
        Return e
    End Function
    

End Class
End Namespace

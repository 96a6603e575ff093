' Names the three coordinate axes, numbered 0 to 2 in order.
Namespace Geometry
    Public Enum XYZ
        X = 0
        Y = 1
        Z = 2
    End Enum
End Namespace

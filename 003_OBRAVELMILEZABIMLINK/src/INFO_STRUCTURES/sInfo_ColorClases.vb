' Gives fixed integer codes for two colour classes: Gray is 1 and Red is 2.
Namespace INFO_STRUCTURES
    Public Structure sInfo_ColorClases
        ReadOnly Property Gray As Integer
            Get
                Return 1
            End Get
        End Property

        ReadOnly Property Red As Integer
            Get
                Return 2
            End Get
        End Property
    End Structure
End Namespace

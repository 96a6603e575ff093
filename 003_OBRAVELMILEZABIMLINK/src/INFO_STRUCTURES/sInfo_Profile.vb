' Carries a Tekla profile string together with its H and Tw values.
Imports Tekla.Structures

Namespace INFO_STRUCTURES

    Public Structure sInfo_Profile
        Public Property profileFromTekla As String
        Public Property H As Double
        Public Property Tw As Double
    End Structure

End Namespace

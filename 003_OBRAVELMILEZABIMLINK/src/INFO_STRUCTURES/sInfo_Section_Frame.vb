' Carries a frame section's name, material, colour, notes, source file, GUID and the dimensions
' T3, T2, TF, TW, T2B and TfB. The section type is held twice, once as the ETABS enum and once as
' the SAP2000 enum. There is no logic here, so every value stays exactly as it was set.
Imports OBRAVEL.MILEZA.BIMLINK.INFO_STRUCTURES
Namespace INFO_STRUCTURES
    Public Structure sInfo_Section_Frame

        Public Property EFramePropType As ETABSv17.eFramePropType

        Public Property SFramePropType As SAP2000v20.eFramePropType

        Public Property name As String

        Public Property matprop As String

        Public Property color As Integer

        Public Property Notes As String

        Public Property GUID As String

        Public Property fileName As String

        Public Property T3 As Double

        Public Property T2 As Double

        Public Property TF As Double

        Public Property TW As Double

        Public Property T2B As Double

        Public Property TfB As Double


    End Structure
End Namespace

' Stores a ribbed slab section's name, depth, slab and stem dimensions and rib spacing, with the
' rib direction as an integer code.
Namespace INFO_STRUCTURES
    Public Structure sInfo_Slab_Ribbed

        Public Property Name As String

        Public Property OverallDepth As Double

        Public Property SlabThickness As Double

        Public Property StemWidthTop As Double

        Public Property StemWidthBot As Double

        Public Property RibSpacing As Double

        Public Property RibsParallelTo As Integer

    End Structure
End Namespace

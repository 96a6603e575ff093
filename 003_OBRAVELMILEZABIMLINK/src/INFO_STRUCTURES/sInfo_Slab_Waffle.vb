' Stores a waffle slab section's name, depth and stem dimensions, with a separate rib spacing for
' each of two directions.
Namespace INFO_STRUCTURES
    Public Structure sInfo_Slab_Waffle

        Public Property Name As String


        Public Property OverallDepth As Double

        Public Property SlabThickness As Double

        Public Property StemWidthTop As Double

        Public Property StemWidthBot As Double

        Public Property RibSpacingDir1 As Double

        Public Property RibSpacingDir2 As Double

    End Structure
End Namespace

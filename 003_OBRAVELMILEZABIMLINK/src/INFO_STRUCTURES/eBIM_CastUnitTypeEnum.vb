' Names the two cast unit kinds, precast and cast in place, as integer codes.
Namespace INFO_STRUCTURES

    Public Enum eBIM_CastUnitTypeEnum As Integer
        PRECAST = 0
        CAST_IN_PLACE = 1
    End Enum

End Namespace

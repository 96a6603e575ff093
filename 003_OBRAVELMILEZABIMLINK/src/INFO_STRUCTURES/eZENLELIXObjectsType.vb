' Gives integer codes for eleven section reference positions and seven structural object kinds;
' both enums start at one, so a default zero value matches no member.
Namespace INFO_STRUCTURES


    Public Enum eFrameCardinalPoint As Integer
        bottom_left = 1
        bottom_center = 2
        bottom_right = 3
        middle_left = 4
        middle_center = 5
        middle_right = 6
        top_left = 7
        top_center = 8
        top_right = 9
        centroid = 10
        shear_center = 11
    End Enum

    Public Enum eZENLELIXObjectsType As Integer
        Point = 1
        Frame = 2
        Cable = 3
        Tendon = 4
        Area = 5
        Solid = 6
        Link = 7
    End Enum


End Namespace

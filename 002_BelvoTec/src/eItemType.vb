''' <summary>
''' Kind of object that a member design request names (cBridgeDesignRequestMember.GetSelectedMembers).
''' </summary>
Public Enum eItemType
    Objects = 0
End Enum

' Holds point data for a named parent in two forms, fixed arrays of names and X, Y, Z coordinates
' and growable lists of the same. It also keeps a list of sInfo_Point values and a separate pair
' P1 and P2.
Namespace INFO
    Public Structure sDB_Points
        Public Property FatherName As String
        Public Property numberofnames As Integer
        ''' <summary>
        ''' Nothing here ties P_names, X, Y and Z to each other or to numberofnames, so code that
        ''' fills them has to keep their lengths consistent.
        ''' </summary>
        Public Property P_names As String()
        Public Property X As Double()
        Public Property Y As Double()
        Public Property Z As Double()

        Public Property L_InfoPoints As List(Of INFO_STRUCTURES.sInfo_Point)
        Public Property L_names As List(Of String)
        Public Property L_X As List(Of Double)
        Public Property L_Y As List(Of Double)
        Public Property L_Z As List(Of Double)
        Public Property P1 As INFO_STRUCTURES.sInfo_Point
        Public Property P2 As INFO_STRUCTURES.sInfo_Point

    End Structure

End Namespace

' Abstract base that gives derived readers two sorted, string-keyed frame dictionaries: one for
' beams and one for columns.
Imports OBRAVEL.MILEZA.BIMLINK.INFO_STRUCTURES
Namespace READER
Public MustInherit Class cRead_Detailling

    Protected dic_Frames_Beams As SortedDictionary(Of String, sInfo_FrameBase)
    Protected dic_Frames_Colum As SortedDictionary(Of String, sInfo_FrameBase)
End Class
End Namespace

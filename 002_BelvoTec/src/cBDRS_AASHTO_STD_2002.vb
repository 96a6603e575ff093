''' <summary>
''' Interfaces of the analysis program's bridge API for the AASHTO_STD_2002 design code and its
''' checks. Each one declares the members that its wrapper implements, with the wrapper's
''' signatures.
''' </summary>
Public Interface cBDRS_AASHTO_STD_2002
    Function GetCheckType(RequestName As String, ByRef CheckType As Integer) As Integer
    Function SetCheckType(RequestName As String, CheckType As Integer) As Integer
    Function GetLiveLoadDistrib(RequestName As String, Item As Integer, ByRef Value As Double) As Integer
    Function SetLiveLoadDistrib(RequestName As String, Item As Integer, Value As Double) As Integer
End Interface

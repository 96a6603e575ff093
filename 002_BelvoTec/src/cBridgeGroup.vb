''' <summary>
''' Interfaces of the analysis program's bridge API for the bridge groups. Each one declares the
''' members that its wrapper implements, with the wrapper's signatures.
''' </summary>
Public Interface cBridgeGroup
    Function GetNameList(BridgeObj As String, ByRef NumberNames As Integer, ByRef MyName() As String, ByRef MyType() As Integer) As Integer
End Interface

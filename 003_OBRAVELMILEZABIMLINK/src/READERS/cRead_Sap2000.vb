' Holds an empty abstract base class for SAP2000 readers.
Namespace READERS

    Public MustInherit Class cRead_Sap2000

    End Class


End Namespace

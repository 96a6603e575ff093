' Groups the results of a frame-section query: a parent name, an item count and parallel
' per-section arrays of type, name, material, colour, notes, GUID, file name and six dimension
' values.
Namespace READERS

    ''' <summary>
    ''' The array properties are independent; nothing in the structure ties their lengths to
    ''' NumberOfITems.
    ''' </summary>
    Public Structure sDB_SectionFrame
        Public Property FatherName As String
        Property NumberOfITems As Integer
        Public Property EFramePropType() As ETABSv17.eFramePropType()
        Property names() As String()
        Property matprop() As String()
        Property color() As Integer()

        Property Notes() As String()

        Public Property GUID() As String()

        Property fileName() As String()

        Public Property T3() As Double()

        Public Property T2() As Double()

        Public Property TF() As Double()

        Public Property TW() As Double()

        Public Property T2B() As Double()

        Public Property TfB() As Double()


    End Structure



End Namespace

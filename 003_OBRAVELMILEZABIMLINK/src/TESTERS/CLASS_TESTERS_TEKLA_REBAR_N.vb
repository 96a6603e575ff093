' Inserts a reinforcement component on each selected slab contour plate, taking its settings from
' the dictionary entry whose key equals the slab's Finish text. Every other selected object raises
' a message box and is skipped. The function returns 0 once at least one component has been
' inserted and committed, and -1 otherwise.
Imports System

Imports OBRAVEL.MILEZA.BIMLINK.TEKLACOMPONENTS
Namespace TESTERS
    Public NotInheritable Class CLASS_TESTERS_TEKLA_REBAR_N

        Public Shared Function TEKLA_REINFORCEMENT_n_SLAB(myTeklaModel As Tekla.Structures.Model.Model, book As Dictionary(Of String, OBRAVEL.MILEZA.BIMLINK.TEKLACOMPONENTS.STeklaComponent18)) As Integer

            Dim result As Integer = -1
            Dim ModelObjectEnumerator As Tekla.Structures.Model.ModelObjectEnumerator
            Dim Selector As New Tekla.Structures.Model.UI.ModelObjectSelector()
            ModelObjectEnumerator = Selector.GetSelectedObjects()
            Dim BEAM_CLASS_NAME As String = "Tekla.Structures.Model.ContourPlate"
            Dim BEAM_TYPE_ENUM As Tekla.Structures.Model.ContourPlate.ContourPlateTypeEnum
            BEAM_TYPE_ENUM = Tekla.Structures.Model.ContourPlate.ContourPlateTypeEnum.SLAB
            ' One Component object is created here and reused for every slab; its number,
            ' attribute file, values and input are all set again before each Insert.
            Dim component As New Tekla.Structures.Model.Component
            While ModelObjectEnumerator.MoveNext
                If Object.Equals(BEAM_CLASS_NAME, ModelObjectEnumerator.Current.GetType().FullName) Then
                    If Object.Equals(BEAM_TYPE_ENUM, CType(ModelObjectEnumerator.Current, Tekla.Structures.Model.ContourPlate).Type) Then
                        Dim losa As Tekla.Structures.Model.ContourPlate = ModelObjectEnumerator.Current
                        Dim sInfo_LOSAID As String = losa.Finish
                        ' The indexer throws KeyNotFoundException when no key matches the Finish
                        ' text, and nothing here catches it, so the loop stops at that slab; a
                        ' slab with Finish "L1" needs a book entry "L1".
                        Dim sInfo_losa As STeklaComponent18 = book(sInfo_LOSAID)
                        component.Number = 30000018
                        component.LoadAttributesFromFile("standard")
                        sInfo_losa.SETvALUES()
                        sInfo_losa.Set_AttributeValues(component)
                        Dim input = New Tekla.Structures.Model.ComponentInput()
                        input.AddInputObject(losa)
                        component.SetComponentInput(input)
                        component.Insert()
                        myTeklaModel.CommitChanges()
                        ' Any single successful slab sets 0, even if other selected objects were
                        ' rejected.
                        result = 0
                    Else
                        MessageBox.Show("lA LOSA TIENE QUE SER DE CONCRETO")
                    End If
                Else
                    MessageBox.Show("NO ES DE LA CLASE CONTOUR")
                End If
            End While
            Return result
        End Function
    End Class
End Namespace

' Inserts component 30000018, seeded from the "standard" attribute file, onto each selected part
' and commits after each one. The selection checks follow the column tester's but look for a slab
' ContourPlate, and the attribute overrides are handed to APPLY_ATTRIBUTES.
Imports Tekla.Structures.Model
Imports OBRAVEL.MILEZA.BIMLINK.Tools.Console

Namespace TESTERS
    Public NotInheritable Class CLASS_REBAR_SLAB_MESH_2X2
        Private Const MAXELEMENTS As Integer = (1)
        Private Const FULLNAME_CLASS As String = "Tekla.Structures.Model.ContourPlate"
        Private Const BEAM_TYPE_ENUM = ContourPlate.ContourPlateTypeEnum.SLAB
        Private Const CASTUNIT_TYPE = Part.CastUnitTypeEnum.CAST_IN_PLACE
        Private Const COMPONENT_NUMBER As Integer = 30000018
        Private Const FILENAME_ATTRIBUTE_BASE As String = "standard"

        Public Shared Function APPLY_REBAR_(ByVal myTeklaModel As Model) As Integer
            Dim mReturnIndex As Integer = -1
            Dim oTeklaModelObjectEnumerator As ModelObjectEnumerator = (New UI.ModelObjectSelector()).GetSelectedObjects()
            Dim oOnlyOnePart As Boolean = (MAXELEMENTS.Equals(oTeklaModelObjectEnumerator.GetSize()))
            Dim oIsContourPlate As Boolean = (oTeklaModelObjectEnumerator.Current IsNot Nothing AndAlso FULLNAME_CLASS = oTeklaModelObjectEnumerator.Current.GetType().FullName)
            Dim oIsSlab As Boolean = (oIsContourPlate AndAlso BEAM_TYPE_ENUM.Equals(CType(oTeklaModelObjectEnumerator.Current, ContourPlate).Type))
            Dim oIsCastInPlace As Boolean = (oIsContourPlate AndAlso CASTUNIT_TYPE.Equals(CType(oTeklaModelObjectEnumerator.Current, ContourPlate).CastUnitType))
            Do While (oTeklaModelObjectEnumerator.MoveNext())
                ' CType throws InvalidCastException when a selected object is not a ContourPlate;
                ' insertions committed on earlier passes stay.
                Dim oTeklaModelObject As ContourPlate = CType(oTeklaModelObjectEnumerator.Current, ContourPlate)
                Dim oTeklaModelComponent As Component = New Component()
                oTeklaModelComponent.Number = COMPONENT_NUMBER
                oTeklaModelComponent.LoadAttributesFromFile(FILENAME_ATTRIBUTE_BASE)

                ' Runs after LoadAttributesFromFile, so the value it sets replaces the file's
                ' value for that name.
                CLASS_REBAR_SLAB_MESH_2X2.APPLY_ATTRIBUTES(oTeklaModelComponent)

                Dim teklaModelComponentInput As ComponentInput = New ComponentInput()
                teklaModelComponentInput.AddInputObject(oTeklaModelObject)
                oTeklaModelComponent.SetComponentInput(teklaModelComponentInput)
                oTeklaModelComponent.Insert()
                myTeklaModel.CommitChanges()
            Loop
            ' Always -1, since mReturnIndex is never changed.
            Return mReturnIndex
        End Function

        ''' <summary>
        ''' Sets only "get_menu", to "EC2_REINF_50X90_BASE_2" through the String overload, and
        ''' returns 1 unconditionally; APPLY_REBAR_ discards that result. It only changes the object
        ''' it is given and never reassigns the ByRef parameter.
        ''' </summary>
        Public Shared Function APPLY_ATTRIBUTES(ByRef component As Component) As Integer
            component.SetAttribute("get_menu", "EC2_REINF_50X90_BASE_2")
            Return 1
        End Function
    End Class
End Namespace

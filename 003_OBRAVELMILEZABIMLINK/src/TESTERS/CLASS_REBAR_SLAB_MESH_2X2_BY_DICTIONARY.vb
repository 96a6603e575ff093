' Attaches a Tekla reinforcement component to each selected contour plate that is a cast-in-place
' slab. APPLY_REBAR_ walks the current UI selection and passes each object through a chain of type
' checks. For each slab that passes, it builds a component with a fixed number and loads the base
' attribute file. APPLY_ATTRIBUTES then overrides one attribute, the slab is bound as the
' component's input, and the component is inserted and committed. Objects that fail any check are
' skipped without a message.
Imports System

Imports OBRAVEL.MILEZA.BIMLINK.TEKLACOMPONENTS
Namespace TESTERS
    Public NotInheritable Class CLASS_REBAR_SLAB_MESH_2X2_BY_DICTIONARY

        Const MAXELEMENTS As Int32 = 1
        Const FULLNAME_CLASS As String = "Tekla.Structures.Model.ContourPlate"
        Const BEAM_TYPE_ENUM As Tekla.Structures.Model.ContourPlate.ContourPlateTypeEnum = Tekla.Structures.Model.ContourPlate.ContourPlateTypeEnum.SLAB
        Const CASTUNIT_TYPE As Tekla.Structures.Model.Part.CastUnitTypeEnum = Tekla.Structures.Model.Part.CastUnitTypeEnum.CAST_IN_PLACE
        Const COMPONENT_NUMBER As Int32 = 30000018    'REBAR 2X2 WIRE MESH
        Const FILENAME_ATTRIBUTE_BASE As String = "standard"
        Public Shared Function APPLY_REBAR_(myTeklaModel As Tekla.Structures.Model.Model, book As Dictionary(Of String, OBRAVEL.MILEZA.BIMLINK.TEKLACOMPONENTS.STeklaComponent18)) As Integer

            Dim result As Int32 = -1
            Dim modelObjectEnumerator As Tekla.Structures.Model.ModelObjectEnumerator
            Dim selector As New Tekla.Structures.Model.UI.ModelObjectSelector()
            modelObjectEnumerator = selector.GetSelectedObjects()
            Dim onlyOnePart = Object.Equals(MAXELEMENTS, modelObjectEnumerator.GetSize())
            While modelObjectEnumerator.MoveNext()
                ' The checks are chained with AndAlso, so each CType below runs only after the
                ' previous test has passed; a selected Beam fails here and is never cast to
                ' ContourPlate or Part. The match is on the exact runtime type name, so a subclass
                ' of ContourPlate would not pass.
                Dim isContourPlate = (Object.Equals(FULLNAME_CLASS, modelObjectEnumerator.Current.GetType().FullName))
                Dim isSlab = isContourPlate AndAlso (Object.Equals(BEAM_TYPE_ENUM, (CType(modelObjectEnumerator.Current, Tekla.Structures.Model.ContourPlate).Type)))
                Dim isCastInPlace = isSlab AndAlso (Object.Equals(CASTUNIT_TYPE, (CType(modelObjectEnumerator.Current, Tekla.Structures.Model.Part).CastUnitType)))
                If Not isCastInPlace Then Continue While
                ' Only cast-in-place slab contour plates reach this cast; other objects are
                ' skipped above.
                Dim losa As Tekla.Structures.Model.ContourPlate = CType(modelObjectEnumerator.Current, Tekla.Structures.Model.ContourPlate)
                Dim component As New Tekla.Structures.Model.Component
                component.Number = COMPONENT_NUMBER
                ' Base attributes load first so that APPLY_ATTRIBUTES, called next, overwrites the
                ' file's get_menu value rather than being overwritten by it.
                component.LoadAttributesFromFile(FILENAME_ATTRIBUTE_BASE)
                APPLY_ATTRIBUTES(component)
                Dim input As New Tekla.Structures.Model.ComponentInput
                input.AddInputObject(losa)
                component.SetComponentInput(input)
                component.Insert()
                ' Changes are committed after every slab, so slabs already processed stay in the
                ' model even if a later iteration throws.
                myTeklaModel.CommitChanges()
            End While
            Return result
        End Function

        ''' <summary>
        ''' Both overloads write the same get_menu value and return 1 without checking the
        ''' SetAttribute result.
        ''' </summary>
        Public Shared Function APPLY_ATTRIBUTES(ByRef component As Tekla.Structures.Model.Component) As Integer
            component.SetAttribute("get_menu", "EC2_REINF_50X90_BASE_2")
            Return 1
        End Function

        Public Shared Function APPLY_ATTRIBUTES(ByRef component As Tekla.Structures.Model.Component, sInfo_component As STeklaComponent18) As Integer
            component.SetAttribute("get_menu", "EC2_REINF_50X90_BASE_2")
            Return 1
        End Function

    End Class
End Namespace

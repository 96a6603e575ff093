' Inserts a stirrup reinforcement component on each selected Beam in the Tekla model, working in
' the beam's own coordinate system. APPLY_REBAR_ walks the current selection and builds a
' Component from a fixed number and the "standard" attribute file. It takes a stirrup polygon and
' start and end points from the beam solid through sTeklaPoints, and passes them with the beam as
' component input. The model work plane is switched to the beam's coordinate system before the
' solid is read, restored after insertion, and changes are committed per beam. APPLY_ATTRIBUTES
' does not touch the model and returns a constant.
Imports System
Imports OBRAVEL.MILEZA.BIMLINK.TEKLACOMPONENTS

Namespace TESTERS
    ''' <summary>
    ''' Clase de implementación de armado de vigas rectangulares con estribos rectangulares
    ''' </summary>
    ''' <remarks></remarks>
    Public NotInheritable Class CLASS_REBAR_BEAM_RECTANGULAR_STIRRUP

        ''' <summary>
        ''' Selection count that _bOnlyOne_Part is compared with, so that flag is True only when
        ''' exactly one object is selected.
        ''' </summary>
        Private Const MAXELEMENTS As Integer = 1
        ''' <summary>
        ''' Compared with the runtime type's full name of each selected object.
        ''' </summary>
        Private Const FULLNAME_CLASS As String = "Tekla.Structures.Model.Beam"
        ''' <summary>
        ''' Beam Type value that _bBeam_BeamType tests for.
        ''' </summary>
        Private Const BEAM_TYPE_ENUM As Tekla.Structures.Model.Beam.BeamTypeEnum = Tekla.Structures.Model.Beam.BeamTypeEnum.BEAM
        ''' <summary>
        ''' Cast unit type that _bPart_CastUnitType tests for.
        ''' </summary>
        Private Const CASTUNIT_TYPE As Tekla.Structures.Model.Part.CastUnitTypeEnum = Tekla.Structures.Model.Part.CastUnitTypeEnum.CAST_UNIT_TYPE_IN_SITU
        Private Const COMPONENT_NUMBER As Integer = 30000067
        Private Const FILENAME_ATTRIBUTE_BASE As String = "standard"


        '*************************************************************************************************************************************************
        '--
        '-- BBDD APPLY REBAR DE UNA VIGA TIPO "REBAR_BEAM_RECTANGULAR_STIRRUP" 
        '--
        '*************************************************************************************************************************************************
        Public Shared Function APPLY_REBAR_(ByVal myTeklaModel As Tekla.Structures.Model.Model) As Integer

            ' Result code: starts at -1 and becomes 0 once any insert succeeds; a later failed
            ' insert does not set it back.
            Dim mCodeError As Integer = (-1)
            Dim _oTeklaSelector As New Tekla.Structures.Model.UI.ModelObjectSelector
            Dim _oSelectedObjects As Tekla.Structures.Model.ModelObjectEnumerator = _oTeklaSelector.GetSelectedObjects

            Dim _bOnlyOne_Part As Boolean = Object.Equals(MAXELEMENTS, _oSelectedObjects.GetSize)


            'BUCLE PARA LA SELECCION DEL CONJUNTO DE PIEZAS
            While _oSelectedObjects.MoveNext

                'SELECCION EN EL BUCLE DE LA PIEZA DE ESTUDIO
                Dim _oPartTekla As Tekla.Structures.Model.Beam = TryCast(_oSelectedObjects.Current, Tekla.Structures.Model.Beam)
                ' TryCast gives Nothing for anything that is not a Beam, so only Beam objects
                ' reach the component code.
                If _oPartTekla Is Nothing Then Continue While
                Dim _bPart_IsBeam As Boolean = Object.Equals(CLASS_REBAR_BEAM_RECTANGULAR_STIRRUP.FULLNAME_CLASS, _oSelectedObjects.Current.GetType.FullName)
                Dim _bBeam_BeamType As Boolean = Object.Equals(CLASS_REBAR_BEAM_RECTANGULAR_STIRRUP.BEAM_TYPE_ENUM, _oPartTekla.Type)
                Dim _bPart_CastUnitType As Boolean = Object.Equals(CLASS_REBAR_BEAM_RECTANGULAR_STIRRUP.CASTUNIT_TYPE, _oPartTekla.CastUnitType)

                'Intento del APPLY
                'IMPLEMENTO LOS ELEMENTOS RELATIVOS AL REBAR DEL ELEMENTO SELCCIONADO
                '********************************************************************************************************************************
                Dim _componentBeam As New Tekla.Structures.Model.Component

                _componentBeam.Number = CLASS_REBAR_BEAM_RECTANGULAR_STIRRUP.COMPONENT_NUMBER
                ' The attribute file is loaded first, so the SetAttribute calls that follow take
                ' precedence over the values read from the file.
                _componentBeam.LoadAttributesFromFile(CLASS_REBAR_BEAM_RECTANGULAR_STIRRUP.FILENAME_ATTRIBUTE_BASE)
                _componentBeam.SetAttribute("bar1_size", "8")

                '--Creación del plano de trabajo
                Dim trPlanOrigen As Tekla.Structures.Model.TransformationPlane = myTeklaModel.GetWorkPlaneHandler.GetCurrentTransformationPlane
                Dim trPlanStripe As Tekla.Structures.Model.TransformationPlane = New Tekla.Structures.Model.TransformationPlane(_oPartTekla.GetCoordinateSystem)
                ' From here on, coordinates are expressed in the beam's local system, so the solid
                ' read next and the points taken from it are local to the beam.
                myTeklaModel.GetWorkPlaneHandler.SetCurrentTransformationPlane(trPlanStripe)

                Dim _oSolid As Tekla.Structures.Model.Solid = _oPartTekla.GetSolid
                Dim _PointsT As sTeklaPoints = New sTeklaPoints
                Dim _OComponentInput As Tekla.Structures.Model.ComponentInput

                ' The polygon and the two positions used as component input all come from this
                ' call on the beam solid.
                _PointsT = _PointsT.get_5_StartPoints_for_beam_stirrup(_oSolid)
                _OComponentInput = New Tekla.Structures.Model.ComponentInput
                ' Component input is added in this order: the beam, the stirrup polygon, then the
                ' start and end positions.
                _OComponentInput.AddInputObject(_oPartTekla)

                _OComponentInput.AddInputPolygon(_PointsT.PoligonStirrupPoints)
                _OComponentInput.AddTwoInputPositions(_PointsT.StartPoint, _PointsT.EndPoint)

                _componentBeam.SetComponentInput(_OComponentInput)

                ' The insert result drives the return code below.
                Dim _bInserted As Boolean = _componentBeam.Insert()

                '--Establezco el plano de trabajo de salida
                myTeklaModel.GetWorkPlaneHandler.SetCurrentTransformationPlane(trPlanOrigen)

                ' Commits after the work plane has been restored, once per selected beam.
                myTeklaModel.CommitChanges()
                '********************************************************************************************************************************


                'codeError = 0 { QUE TODO HA FUNCIONADO PERFECTAMENTE}
                If _bInserted Then mCodeError = 0
                myTeklaModel.CommitChanges()


            End While


            ' Example: with three selected beams where only the second insert succeeds, the
            ' function returns 0. With no selection, or no Beam in it, it returns -1.
            APPLY_REBAR_ = mCodeError

        End Function



        '--
        '-- APPLY ATRIBUTOS
        '--
        Public Shared Function APPLY_ATTRIBUTES() As Integer

            ' Returns the fixed value 2 without using the model.
            APPLY_ATTRIBUTES = 2

        End Function


    End Class

End Namespace

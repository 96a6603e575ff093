' Inserts a column reinforcement component on each selected in-situ cast column in the Tekla
' model. For every selected object, APPLY_REBAR_ checks in turn that the exact runtime type is
' Beam, that its Type is COLUMN and that its cast unit type is in-situ, and skips anything that
' fails. A column that passes gets a new Component with a fixed number. Its attributes are first
' loaded from a base file and then overridden one by one, with the column as its only input. It is
' then inserted and committed before the next selected object is looked at.
Imports System


Namespace TESTERS
    ''' <summary>
    ''' Clase de implementación de armado de pilares circulares
    ''' </summary>
    ''' <remarks></remarks>
    Public NotInheritable Class CLASS_REBAR_COLUMN_CIRCULAR

        ''' <summary>
        ''' Selection count that _bOnlyOne_Part is compared with: True only when exactly one object
        ''' is selected.
        ''' </summary>
        Private Const MAXELEMENTS As Integer = 1
        ''' <summary>
        ''' Exact runtime type name a selected object must have to pass the first check.
        ''' </summary>
        Private Const FULLNAME_CLASS As String = "Tekla.Structures.Model.Beam"
        ''' <summary>
        ''' Only Beam objects whose Type equals COLUMN pass the second check.
        ''' </summary>
        Private Const BEAM_TYPE_ENUM As Tekla.Structures.Model.Beam.BeamTypeEnum = Tekla.Structures.Model.Beam.BeamTypeEnum.COLUMN
        ''' <summary>
        ''' Only in-situ cast parts pass the third check.
        ''' </summary>
        Private Const CASTUNIT_TYPE As Tekla.Structures.Model.Part.CastUnitTypeEnum = Tekla.Structures.Model.Part.CastUnitTypeEnum.CAST_UNIT_TYPE_IN_SITU
        ''' <summary>
        ''' Component number assigned to every Component created below.
        ''' </summary>
        Private Const COMPONENT_NUMBER As Integer = 30000082
        ''' <summary>
        ''' Attribute file loaded before the explicit overrides.
        ''' </summary>
        Private Const FILENAME_ATTRIBUTE_BASE As String = "EC_600X600_BASE"


        '*************************************************************************************************************************************************
        '--
        '-- APPLY REBAR DE UN PILAR DE SECCIÓN CIRCULAR
        '--
        '*************************************************************************************************************************************************
        Public Shared Function APPLY_REBAR_(ByVal myTeklaModel As Tekla.Structures.Model.Model) As Integer

            ' Return code, initialised to -1 and returned at the end of the function.
            Dim mCodeError As Integer = (-1)
            Dim _oTeklaSelector As New Tekla.Structures.Model.UI.ModelObjectSelector
            ' Objects currently selected in the Tekla user interface; the loop below visits each
            ' of them once.
            Dim _oSelectedObjects As Tekla.Structures.Model.ModelObjectEnumerator = _oTeklaSelector.GetSelectedObjects

            Dim _bOnlyOne_Part As Boolean = Object.Equals(MAXELEMENTS, _oSelectedObjects.GetSize)


            'BUCLE PARA LA SELECCION DEL CONJUNTO DE PIEZAS
            While _oSelectedObjects.MoveNext

                ' The full type name must equal "Tekla.Structures.Model.Beam" exactly, so an
                ' object of any other runtime type fails here.
                Dim _bPart_IsBeam As Boolean = Object.Equals(CLASS_REBAR_COLUMN_CIRCULAR.FULLNAME_CLASS, _oSelectedObjects.Current.GetType.FullName)
                ' AndAlso short-circuits, so the CType to Beam runs only after the type name
                ' matched; without it, a non-Beam object would make the cast throw.
                Dim _bBeam_BeamType As Boolean = _bPart_IsBeam AndAlso Object.Equals(CLASS_REBAR_COLUMN_CIRCULAR.BEAM_TYPE_ENUM, CType(_oSelectedObjects.Current, Tekla.Structures.Model.Beam).Type)
                ' Chained the same way, so the cast to Part and the CastUnitType read happen only
                ' for COLUMN-type beams.
                Dim _bPart_CastUnitType As Boolean = _bBeam_BeamType AndAlso Object.Equals(CLASS_REBAR_COLUMN_CIRCULAR.CASTUNIT_TYPE, CType(_oSelectedObjects.Current, Tekla.Structures.Model.Part).CastUnitType)
                ' One failed check is enough to skip the object: for example, a precast column
                ' fails only the last check and is left untouched.
                If Not _bPart_CastUnitType Then Continue While

                'SELECCION EN EL BUCLE DE LA PIEZA DE ESTUDIO
                Dim _oPartTekla As Tekla.Structures.Model.Beam = _oSelectedObjects.Current

                'Intento del APPLY
                'IMPLEMENTO LOS ELEMENTOS RELATIVOS AL REBAR DEL ELEMENTO SELCCIONADO
                '********************************************************************************************************************************
                Dim _componentBeam As New Tekla.Structures.Model.Component

                ' A fresh Component is built for each column, so attribute values set for one
                ' column do not carry over to the next.
                _componentBeam.Number = CLASS_REBAR_COLUMN_CIRCULAR.COMPONENT_NUMBER
                ' Values loaded from this file are overwritten by every SetAttribute call that
                ' follows, because those calls run after the load.
                _componentBeam.LoadAttributesFromFile(CLASS_REBAR_COLUMN_CIRCULAR.FILENAME_ATTRIBUTE_BASE)
                _componentBeam.SetAttribute("cutBarsByFatherCut", 1)
                _componentBeam.SetAttribute("skewedType", 0)
                ' Attribute groups with suffixes 4 down to 0 each get the same pattern:
                ' -2.147483648E+09 for LowerExt, LowerTip, UpperExt, UpperTip and ROffset, and an
                ' empty string for MainBarSize and IndexList.
                _componentBeam.SetAttribute("LowerExt4", -2.147483648E+09)
                _componentBeam.SetAttribute("LowerTip4", -2.147483648E+09)
                _componentBeam.SetAttribute("UpperExt4", -2.147483648E+09)
                _componentBeam.SetAttribute("UpperTip4", -2.147483648E+09)
                _componentBeam.SetAttribute("ROffset4", -2.147483648E+09)
                _componentBeam.SetAttribute("MainBarSize4", "")
                _componentBeam.SetAttribute("IndexList4", "")
                _componentBeam.SetAttribute("LowerExt3", -2.147483648E+09)
                _componentBeam.SetAttribute("LowerTip3", -2.147483648E+09)
                _componentBeam.SetAttribute("UpperExt3", -2.147483648E+09)
                _componentBeam.SetAttribute("UpperTip3", -2.147483648E+09)
                _componentBeam.SetAttribute("ROffset3", -2.147483648E+09)
                _componentBeam.SetAttribute("MainBarSize3", "")
                _componentBeam.SetAttribute("IndexList3", "")
                _componentBeam.SetAttribute("LowerExt2", -2.147483648E+09)
                _componentBeam.SetAttribute("LowerTip2", -2.147483648E+09)
                _componentBeam.SetAttribute("UpperExt2", -2.147483648E+09)
                _componentBeam.SetAttribute("UpperTip2", -2.147483648E+09)
                _componentBeam.SetAttribute("ROffset2", -2.147483648E+09)
                _componentBeam.SetAttribute("MainBarSize2", "")
                _componentBeam.SetAttribute("IndexList2", "")
                _componentBeam.SetAttribute("LowerExt1", -2.147483648E+09)
                _componentBeam.SetAttribute("LowerTip1", -2.147483648E+09)
                _componentBeam.SetAttribute("UpperExt1", -2.147483648E+09)
                _componentBeam.SetAttribute("UpperTip1", -2.147483648E+09)
                _componentBeam.SetAttribute("ROffset1", -2.147483648E+09)
                _componentBeam.SetAttribute("MainBarSize1", "")
                _componentBeam.SetAttribute("IndexList1", "")
                _componentBeam.SetAttribute("LowerExt0", -2.147483648E+09)
                _componentBeam.SetAttribute("LowerTip0", -2.147483648E+09)
                _componentBeam.SetAttribute("UpperExt0", -2.147483648E+09)
                _componentBeam.SetAttribute("UpperTip0", -2.147483648E+09)
                _componentBeam.SetAttribute("ROffset0", -2.147483648E+09)
                _componentBeam.SetAttribute("MainBarSize0", "")
                _componentBeam.SetAttribute("IndexList0", "")
                ' The bottom bar attributes follow the same pattern: numeric ones get
                ' -2.147483648E+09 and text ones get an empty string.
                _componentBeam.SetAttribute("BottomBarStartNo", -2.147483648E+09)
                _componentBeam.SetAttribute("BottomBarSerie", "")
                _componentBeam.SetAttribute("BottomBarName", "")
                _componentBeam.SetAttribute("BottomBarClass", -2.147483648E+09)
                _componentBeam.SetAttribute("BottomBarSize", "")
                _componentBeam.SetAttribute("BottomBarGrade", "")
                _componentBeam.SetAttribute("BottomBarNoBars", -2.147483648E+09)
                _componentBeam.SetAttribute("BottomRotation", -2.147483648E+09)
                _componentBeam.SetAttribute("BottomLegLength2", -2.147483648E+09)
                _componentBeam.SetAttribute("BottomCover", -2.147483648E+09)
                _componentBeam.SetAttribute("BottomEdgeDist", -2.147483648E+09)
                _componentBeam.SetAttribute("BottomLegLength1", -2.147483648E+09)
                _componentBeam.SetAttribute("BottomSideCover", -2.147483648E+09)
                ' The top bar attributes repeat the bottom bar pattern for their own names.
                _componentBeam.SetAttribute("TopBarStartNo", -2.147483648E+09)
                _componentBeam.SetAttribute("TopBarSerie", "")
                _componentBeam.SetAttribute("TopBarName", "")
                _componentBeam.SetAttribute("TopBarClass", -2.147483648E+09)
                _componentBeam.SetAttribute("TopBarSize", "")
                _componentBeam.SetAttribute("TopBarGrade", "")
                _componentBeam.SetAttribute("TopBarNoBars", -2.147483648E+09)
                _componentBeam.SetAttribute("TopRotation", -2.147483648E+09)
                _componentBeam.SetAttribute("TopSideCover", -2.147483648E+09)
                _componentBeam.SetAttribute("TopLegLength2", -2.147483648E+09)
                _componentBeam.SetAttribute("TopCover", -2.147483648E+09)
                _componentBeam.SetAttribute("TopEdgeDist", -2.147483648E+09)
                _componentBeam.SetAttribute("TopLegLength1", -2.147483648E+09)
                ' Start numbers for zones 1 to 5 all receive -2.147483648E+09, and their series
                ' receive an empty string.
                _componentBeam.SetAttribute("Zon1BarStartNo", -2.147483648E+09)
                _componentBeam.SetAttribute("Zon2BarStartNo", -2.147483648E+09)
                _componentBeam.SetAttribute("Zon3BarStartNo", -2.147483648E+09)
                _componentBeam.SetAttribute("Zon4BarStartNo", -2.147483648E+09)
                _componentBeam.SetAttribute("Zon5BarStartNo", -2.147483648E+09)
                _componentBeam.SetAttribute("Zon1BarSerie", "")
                _componentBeam.SetAttribute("Zon2BarSerie", "")
                _componentBeam.SetAttribute("Zon3BarSerie", "")
                _componentBeam.SetAttribute("Zon4BarSerie", "")
                _componentBeam.SetAttribute("Zon5BarSerie", "")
                ' Zones 1, 3 and 5 get class 5, while zones 2 and 4 get -2.147483648E+09; spacings
                ' later follow the same split.
                _componentBeam.SetAttribute("Zon1BarClass", 5)
                _componentBeam.SetAttribute("Zon2BarClass", -2.147483648E+09)
                _componentBeam.SetAttribute("Zon3BarClass", 5)
                _componentBeam.SetAttribute("Zon4BarClass", -2.147483648E+09)
                _componentBeam.SetAttribute("Zon5BarClass", 5)
                ' All five zones share the name "Estribo", size "8" and grade "B500".
                _componentBeam.SetAttribute("Zon1BarName", "Estribo")
                _componentBeam.SetAttribute("Zon2BarName", "Estribo")
                _componentBeam.SetAttribute("Zon3BarName", "Estribo")
                _componentBeam.SetAttribute("Zon4BarName", "Estribo")
                _componentBeam.SetAttribute("Zon5BarName", "Estribo")
                _componentBeam.SetAttribute("Zon1BarSize", "8")
                _componentBeam.SetAttribute("Zon2BarSize", "8")
                _componentBeam.SetAttribute("Zon3BarSize", "8")
                _componentBeam.SetAttribute("Zon4BarSize", "8")
                _componentBeam.SetAttribute("Zon5BarSize", "8")
                _componentBeam.SetAttribute("Zon1BarGrade", "B500")
                _componentBeam.SetAttribute("Zon2BarGrade", "B500")
                _componentBeam.SetAttribute("Zon3BarGrade", "B500")
                _componentBeam.SetAttribute("Zon4BarGrade", "B500")
                _componentBeam.SetAttribute("Zon5BarGrade", "B500")
                _componentBeam.SetAttribute("StirrupType", 0)
                _componentBeam.SetAttribute("overlapDistance", -2.147483648E+09)
                _componentBeam.SetAttribute("OverlapAngle", -2.147483648E+09)
                _componentBeam.SetAttribute("overlapType", -2.147483648E+09)
                ' NoBars values are set to -2.147483648E+09 for zones 1, 2, 4 and 5.
                _componentBeam.SetAttribute("Zon1NoBars", -2.147483648E+09)
                _componentBeam.SetAttribute("Zon2NoBars", -2.147483648E+09)
                _componentBeam.SetAttribute("Zon4NoBars", -2.147483648E+09)
                _componentBeam.SetAttribute("Zon5NoBars", -2.147483648E+09)
                _componentBeam.SetAttribute("SpacingType", 0)
                _componentBeam.SetAttribute("StirrupShape", 0)
                ' LowerStirDist and UpperStirDist are both set to 50.0.
                _componentBeam.SetAttribute("LowerStirDist", 50.0)
                ' Zone spacings alternate with the zone class pattern: zone 1 gets 100.0, zone 3
                ' gets 150.0 and zone 5 gets 125.0, while zones 2 and 4 get -2.147483648E+09.
                _componentBeam.SetAttribute("Zon1Spacing", 100.0)
                _componentBeam.SetAttribute("Zon2Spacing", -2.147483648E+09)
                _componentBeam.SetAttribute("Zon3Spacing", 150.0)
                _componentBeam.SetAttribute("Zon4Spacing", -2.147483648E+09)
                _componentBeam.SetAttribute("Zon5Spacing", 125.0)
                _componentBeam.SetAttribute("UpperStirDist", 50.0)
                ' The crank and horizontal distance attributes for both bottom and top all receive
                ' -2.147483648E+09.
                _componentBeam.SetAttribute("btmCrankBtmDist", -2.147483648E+09)
                _componentBeam.SetAttribute("btmCrankTopDist", -2.147483648E+09)
                _componentBeam.SetAttribute("btmHorDist", -2.147483648E+09)
                _componentBeam.SetAttribute("btmCranking", -2.147483648E+09)
                _componentBeam.SetAttribute("topCrankSloped", -2.147483648E+09)
                _componentBeam.SetAttribute("CrankBottomDist", -2.147483648E+09)
                _componentBeam.SetAttribute("CrankTopDist", -2.147483648E+09)
                _componentBeam.SetAttribute("HorizontalDist", -2.147483648E+09)
                _componentBeam.SetAttribute("topCranking", -2.147483648E+09)
                ' Main bar attributes: numbering starts at 1 in series "L4", under the name
                ' "Longitudinal", class 5, grade "B500".
                _componentBeam.SetAttribute("MainBarStartNo", 1)
                _componentBeam.SetAttribute("MainBarSerie", "L4")
                _componentBeam.SetAttribute("MainBarName", "Longitudinal")
                _componentBeam.SetAttribute("MainBarClass", 5)
                ' Numeric main bar settings: radius 40, size "20" and 20 bars.
                _componentBeam.SetAttribute("MainBarRadius", 40)
                _componentBeam.SetAttribute("MainBarSize", "20")
                _componentBeam.SetAttribute("MainBarGrade", "B500")
                _componentBeam.SetAttribute("Rotate", -2.147483648E+09)
                _componentBeam.SetAttribute("MainBarNoBars", 20)
                ' Lower and upper bar tip lengths are 0, the lower bar distance is 0, the upper
                ' bar distance is 700, and the stirrup cover is 25.
                _componentBeam.SetAttribute("LowerBarTipLeng", 0)
                _componentBeam.SetAttribute("LowerBarDist", 0)
                _componentBeam.SetAttribute("StirrupCover", 25)
                _componentBeam.SetAttribute("UpperBarDist", 700)
                _componentBeam.SetAttribute("UpperBarTipLeng", 0)

                Dim _OComponentInput As Tekla.Structures.Model.ComponentInput

                _OComponentInput = New Tekla.Structures.Model.ComponentInput
                ' The column is the only input object; no polygon or positions are added here.
                _OComponentInput.AddInputObject(_oPartTekla)

                _componentBeam.SetComponentInput(_OComponentInput)

                ' Insert uses the attributes and the input set above.
                _componentBeam.Insert()
                ' Commits once per column, so the columns inserted before a later failure stay
                ' committed.
                myTeklaModel.CommitChanges()

                '********************************************************************************************************************************

            End While


            ' Hands back mCodeError as the function result.
            APPLY_REBAR_ = mCodeError

        End Function


    End Class

End Namespace

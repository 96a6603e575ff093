' Inserts a preconfigured rebar component onto each part currently selected in the Tekla
' Structures model, and commits the model after each insertion. APPLY_REBAR_ reads the selection
' and computes a few checks on it from the enumerator's Current value. It then builds a new
' Component for every selected object: it sets a fixed number, loads a named attribute file,
' overrides a long list of attributes with literal values, attaches the part as the only input and
' inserts it. The class holds only constants, so each call works from the live UI selection and
' the model passed in.
Imports Tekla.Structures.Model
Imports OBRAVEL.MILEZA.BIMLINK.Tools.Console

Namespace TESTERS
    ''' <summary>
    ''' Holds only constants and one Shared method. COMPONENT_NUMBER and FILENAME_ATTRIBUTE_BASE
    ''' decide which component is created and which attribute file seeds it. MAXELEMENTS,
    ''' FULLNAME_CLASS, BEAM_TYPE_ENUM and CASTUNIT_TYPE are what the selection checks compare
    ''' against.
    ''' </summary>
    Public NotInheritable Class CLASS_REBAR_COLUMN_RECTANGULAR
        Private Const MAXELEMENTS As Integer = (1)
        Private Const FULLNAME_CLASS As String = "Tekla.Structures.Model.Beam"
        Private Const BEAM_TYPE_ENUM = Beam.BeamTypeEnum.COLUMN
        Private Const CASTUNIT_TYPE = Part.CastUnitTypeEnum.CAST_IN_PLACE
        Private Const COMPONENT_NUMBER As Integer = 30000083
        Private Const FILENAME_ATTRIBUTE_BASE As String = "EC_600X600_BASE"

        ''' <summary>
        ''' Returns -1 in every case, because mReturnIndex is never reassigned, so the caller is not
        ''' told how many components were inserted. myTeklaModel must be an open model, since the
        ''' loop commits it after every insert.
        ''' </summary>
        Public Shared Function APPLY_REBAR_(ByVal myTeklaModel As Model) As Integer
            Dim mReturnIndex As Integer = -1
            ' The selection comes from the UI, not from myTeklaModel, so it reflects whatever is
            ' selected in the running application when the call is made.
            Dim oTeklaModelObjectEnumerator As ModelObjectEnumerator = (New UI.ModelObjectSelector()).GetSelectedObjects()
            ' True only when the selection holds exactly MAXELEMENTS (1) object; with two parts
            ' selected GetSize returns 2 and the flag is False.
            Dim oOnlyOnePart As Boolean = (MAXELEMENTS.Equals(oTeklaModelObjectEnumerator.GetSize()))
            ' Matches on the exact runtime type name, so a subclass of Beam or any other part type
            ' gives False. AndAlso stops GetType from being called when Current is Nothing.
            Dim oIsBeam As Boolean = (oTeklaModelObjectEnumerator.Current IsNot Nothing AndAlso FULLNAME_CLASS = oTeklaModelObjectEnumerator.Current.GetType().FullName)
            ' Both this flag and the next short-circuit on oIsBeam, so their CType casts to Beam
            ' run only after the type name has matched.
            Dim oIsColumn As Boolean = (oIsBeam AndAlso BEAM_TYPE_ENUM.Equals(CType(oTeklaModelObjectEnumerator.Current, Beam).Type))
            Dim oIsCastInPlace As Boolean = (oIsBeam AndAlso CASTUNIT_TYPE.Equals(CType(oTeklaModelObjectEnumerator.Current, Beam).CastUnitType))
            ' Each pass handles one selected object; an empty selection skips the loop and goes
            ' straight to the return.
            Do While (oTeklaModelObjectEnumerator.MoveNext())
                ' CType throws InvalidCastException when a selected object is not a Beam, which
                ' ends the method; components inserted and committed on earlier passes remain in
                ' the model.
                Dim oTeklaModelObject As Beam = CType(oTeklaModelObjectEnumerator.Current, Beam)
                ' A fresh Component is made for each part, so attribute values never carry over
                ' from one selected object to the next.
                Dim oTeklaModelComponent As Component = New Component()
                ' Number is set before LoadAttributesFromFile so the file is read for this
                ' component. The load comes before every SetAttribute call, so the literals below
                ' replace the file's values for the names they set.
                oTeklaModelComponent.Number = COMPONENT_NUMBER
                oTeklaModelComponent.LoadAttributesFromFile(FILENAME_ATTRIBUTE_BASE)
                ' Bottom bar settings. SetAttribute is overloaded by value type: quoted values
                ' such as "12" use the String overload, bare integers such as 5 the Integer
                ' overload, and values such as 70.0 the Double overload. Writing 12 instead of
                ' "12" would therefore send the value through a different overload.
                oTeklaModelComponent.SetAttribute("BottomBarStNo", 1)
                oTeklaModelComponent.SetAttribute("BottomBarSerie", "")
                oTeklaModelComponent.SetAttribute("BottomBarName", "CERCO")
                oTeklaModelComponent.SetAttribute("BottomBarClass", 5)
                oTeklaModelComponent.SetAttribute("BottomBarSize", "12")
                oTeklaModelComponent.SetAttribute("BottomBarGrade", "FeB500")
                oTeklaModelComponent.SetAttribute("BotAsymmetry2", 1)
                oTeklaModelComponent.SetAttribute("BotBarSpace2", "")
                oTeklaModelComponent.SetAttribute("BottomBarNoBars2", 0)
                oTeklaModelComponent.SetAttribute("BotAsymmetry1", 1)
                oTeklaModelComponent.SetAttribute("BotBarSpace1", "")
                oTeklaModelComponent.SetAttribute("BottomBarNoBars1", 0)
                oTeklaModelComponent.SetAttribute("BottomRotation", 0)
                ' CDbl(Int32.MinValue) evaluates to -2147483648.0 and goes through the Double
                ' overload. The same expression recurs below for many length, count and spacing
                ' attributes.
                oTeklaModelComponent.SetAttribute("BotEdgeDist2", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("BotEdgeDist", 70.0)
                oTeklaModelComponent.SetAttribute("BotLegLength2", 500.0)
                oTeklaModelComponent.SetAttribute("BotCover", 25.0)
                oTeklaModelComponent.SetAttribute("BotLegLength1", 500.0)
                oTeklaModelComponent.SetAttribute("BotSideCover", CDbl(Int32.MinValue))
                ' Top bar settings mirror the bottom ones: start number 1, name "CERCO", class 5,
                ' size "12", edge distance 70.0, leg lengths 500.0 and cover 25.0.
                oTeklaModelComponent.SetAttribute("TopBarStartNo", 1)
                oTeklaModelComponent.SetAttribute("TopBarSerie", "")
                oTeklaModelComponent.SetAttribute("TopBarName", "CERCO")
                oTeklaModelComponent.SetAttribute("TopBarClass", 5)
                oTeklaModelComponent.SetAttribute("TopBarSize", "12")
                oTeklaModelComponent.SetAttribute("TopBarGrade", "B500")
                oTeklaModelComponent.SetAttribute("TopAsymmetry2", 1)
                oTeklaModelComponent.SetAttribute("TopBarSpace2", "")
                oTeklaModelComponent.SetAttribute("TopBarNoBars2", 0)
                oTeklaModelComponent.SetAttribute("TopAsymmetry1", 1)
                oTeklaModelComponent.SetAttribute("TopBarSpace1", "")
                oTeklaModelComponent.SetAttribute("TopBarNoBars1", 0)
                oTeklaModelComponent.SetAttribute("TopRotation", 0)
                oTeklaModelComponent.SetAttribute("TopEdgeDist2", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("TopEdgeDist", 70.0)
                oTeklaModelComponent.SetAttribute("TopSideCover", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("TopLegLength2", 500.0)
                oTeklaModelComponent.SetAttribute("TopCover", 25.0)
                oTeklaModelComponent.SetAttribute("TopLegLength1", 500.0)
                ' Five numbered links share start number 1, series "G", name "REBAR_HK", size "8"
                ' and grade "B500". Their class steps down from 7 for Link1 to 3 for Link5, and
                ' their hook type options read 0, 0, 0, 3, 2.
                oTeklaModelComponent.SetAttribute("hookOption2", 0)
                oTeklaModelComponent.SetAttribute("linksAsStirrups", 2)
                oTeklaModelComponent.SetAttribute("stirrupRange", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("BarTieRange", 200.0)
                oTeklaModelComponent.SetAttribute("LinkHook2", 1)
                oTeklaModelComponent.SetAttribute("LinkHook1", 0)
                oTeklaModelComponent.SetAttribute("LinksGroupOption", 0)
                oTeklaModelComponent.SetAttribute("Link1HookTypeOption", 0)
                oTeklaModelComponent.SetAttribute("Link2HookTypeOption", 0)
                oTeklaModelComponent.SetAttribute("Link3HookTypeOption", 0)
                oTeklaModelComponent.SetAttribute("Link4HookTypeOption", 3)
                oTeklaModelComponent.SetAttribute("Link5HookTypeOption", 2)
                oTeklaModelComponent.SetAttribute("Link1NumOption", 0)
                oTeklaModelComponent.SetAttribute("Link2NumOption", 1)
                oTeklaModelComponent.SetAttribute("Link3NumOption", 1)
                oTeklaModelComponent.SetAttribute("Link4NumOption", 1)
                oTeklaModelComponent.SetAttribute("Link5NumOption", 0)
                oTeklaModelComponent.SetAttribute("Link1BarStartNo", 1)
                oTeklaModelComponent.SetAttribute("Link2BarStartNo", 1)
                oTeklaModelComponent.SetAttribute("Link3BarStartNo", 1)
                oTeklaModelComponent.SetAttribute("Link4BarStartNo", 1)
                oTeklaModelComponent.SetAttribute("Link5BarStartNo", 1)
                oTeklaModelComponent.SetAttribute("Link1BarSerie", "G")
                oTeklaModelComponent.SetAttribute("Link2BarSerie", "G")
                oTeklaModelComponent.SetAttribute("Link3BarSerie", "G")
                oTeklaModelComponent.SetAttribute("Link4BarSerie", "G")
                oTeklaModelComponent.SetAttribute("Link5BarSerie", "G")
                oTeklaModelComponent.SetAttribute("Link1BarClass", 7)
                oTeklaModelComponent.SetAttribute("Link2BarClass", 6)
                oTeklaModelComponent.SetAttribute("Link3BarClass", 5)
                oTeklaModelComponent.SetAttribute("Link4BarClass", 4)
                oTeklaModelComponent.SetAttribute("Link5BarClass", 3)
                oTeklaModelComponent.SetAttribute("Link1BarName", "REBAR_HK")
                oTeklaModelComponent.SetAttribute("Link2BarName", "REBAR_HK")
                oTeklaModelComponent.SetAttribute("Link3BarName", "REBAR_HK")
                oTeklaModelComponent.SetAttribute("Link4BarName", "REBAR_HK")
                oTeklaModelComponent.SetAttribute("Link5BarName", "REBAR_HK")
                oTeklaModelComponent.SetAttribute("Link1BarSize", "8")
                oTeklaModelComponent.SetAttribute("Link2BarSize", "8")
                oTeklaModelComponent.SetAttribute("Link3BarSize", "8")
                oTeklaModelComponent.SetAttribute("Link4BarSize", "8")
                oTeklaModelComponent.SetAttribute("Link5BarSize", "8")
                oTeklaModelComponent.SetAttribute("Link1BarGrade", "B500")
                oTeklaModelComponent.SetAttribute("Link2BarGrade", "B500")
                oTeklaModelComponent.SetAttribute("Link3BarGrade", "B500")
                oTeklaModelComponent.SetAttribute("Link4BarGrade", "B500")
                oTeklaModelComponent.SetAttribute("Link5BarGrade", "B500")
                ' Five stirrup zones all use series "st", name "Estribo", size "10" and grade
                ' "B500". Their classes are 9, 6, 13, 6, 9, so zones 1 and 5 match, as do zones 2
                ' and 4.
                oTeklaModelComponent.SetAttribute("Zon1BarStartNo", 1)
                oTeklaModelComponent.SetAttribute("Zon2BarStartNo", 1)
                oTeklaModelComponent.SetAttribute("Zon3BarStartNo", 1)
                oTeklaModelComponent.SetAttribute("Zon4BarStartNo", 1)
                oTeklaModelComponent.SetAttribute("Zon5BarStartNo", 1)
                oTeklaModelComponent.SetAttribute("Zon1BarSerie", "st")
                oTeklaModelComponent.SetAttribute("Zon2BarSerie", "st")
                oTeklaModelComponent.SetAttribute("Zon3BarSerie", "st")
                oTeklaModelComponent.SetAttribute("Zon4BarSerie", "st")
                oTeklaModelComponent.SetAttribute("Zon5BarSerie", "st")
                oTeklaModelComponent.SetAttribute("Zon1BarClass", 9)
                oTeklaModelComponent.SetAttribute("Zon2BarClass", 6)
                oTeklaModelComponent.SetAttribute("Zon3BarClass", 13)
                oTeklaModelComponent.SetAttribute("Zon4BarClass", 6)
                oTeklaModelComponent.SetAttribute("Zon5BarClass", 9)
                oTeklaModelComponent.SetAttribute("Zon1BarName", "Estribo")
                oTeklaModelComponent.SetAttribute("Zon2BarName", "Estribo")
                oTeklaModelComponent.SetAttribute("Zon3BarName", "Estribo")
                oTeklaModelComponent.SetAttribute("Zon4BarName", "Estribo")
                oTeklaModelComponent.SetAttribute("Zon5BarName", "Estribo")
                oTeklaModelComponent.SetAttribute("Zon1BarSize", "10")
                oTeklaModelComponent.SetAttribute("Zon2BarSize", "10")
                oTeklaModelComponent.SetAttribute("Zon3BarSize", "10")
                oTeklaModelComponent.SetAttribute("Zon4BarSize", "10")
                oTeklaModelComponent.SetAttribute("Zon5BarSize", "10")
                oTeklaModelComponent.SetAttribute("Zon1BarGrade", "B500")
                oTeklaModelComponent.SetAttribute("Zon2BarGrade", "B500")
                oTeklaModelComponent.SetAttribute("Zon3BarGrade", "B500")
                oTeklaModelComponent.SetAttribute("Zon4BarGrade", "B500")
                oTeklaModelComponent.SetAttribute("Zon5BarGrade", "B500")
                oTeklaModelComponent.SetAttribute("StirrupIgnoreCuts", 0)
                oTeklaModelComponent.SetAttribute("StirrupAsOne", 1)
                oTeklaModelComponent.SetAttribute("HookOption", 0)
                oTeklaModelComponent.SetAttribute("Zon1Cover", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("Zon2Cover", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("Zon3Cover", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("Zon4Cover", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("Zon5Cover", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("distanceList", "")
                ' Zones 1 and 5 get 10 bars at 150.0 spacing, zones 2 and 4 get
                ' CDbl(Int32.MinValue) for both count and spacing, and zone 3 gets a spacing of
                ' 150.0. LowerStirDist and UpperStirDist are both 50.0.
                oTeklaModelComponent.SetAttribute("Zon1NoBars", 10)
                oTeklaModelComponent.SetAttribute("Zon2NoBars", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("Zon4NoBars", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("Zon5NoBars", 10)
                oTeklaModelComponent.SetAttribute("SpacingType", 0)
                oTeklaModelComponent.SetAttribute("LowerStirDist", 50.0)
                oTeklaModelComponent.SetAttribute("Zon1Spacing", 150.0)
                oTeklaModelComponent.SetAttribute("Zon2Spacing", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("Zon3Spacing", 150.0)
                oTeklaModelComponent.SetAttribute("Zon4Spacing", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("Zon5Spacing", 150.0)
                oTeklaModelComponent.SetAttribute("UpperStirDist", 50.0)
                ' Side bar groups 2 and 1 differ only in series ("L2" against "L1") and class (10
                ' against 8). Both use "REBAR_L", radius 50.0, size "20" and grade "B500".
                oTeklaModelComponent.SetAttribute("SideBar2StNo", 1)
                oTeklaModelComponent.SetAttribute("SideBar2Serie", "L2")
                oTeklaModelComponent.SetAttribute("SideBar2Name", "REBAR_L")
                oTeklaModelComponent.SetAttribute("SideBar2Class", 10)
                oTeklaModelComponent.SetAttribute("SideBar2Radius", 50.0)
                oTeklaModelComponent.SetAttribute("SideBar2Size", "20")
                oTeklaModelComponent.SetAttribute("SideBar2Grade", "B500")
                oTeklaModelComponent.SetAttribute("SideBar1StNo", 1)
                oTeklaModelComponent.SetAttribute("SideBar1Serie", "L1")
                oTeklaModelComponent.SetAttribute("SideBar1Name", "REBAR_L")
                oTeklaModelComponent.SetAttribute("SideBar1Class", 8)
                oTeklaModelComponent.SetAttribute("SideBar1Radius", 50.0)
                oTeklaModelComponent.SetAttribute("SideBar1Size", "20")
                oTeklaModelComponent.SetAttribute("SideBar1Grade", "B500")
                ' Side bars 1 and 6 get Integer counts 3 and 5 with CDbl(Int32.MinValue) spacing.
                ' The other groups get an empty spacing string and CDbl(Int32.MinValue) counts. So
                ' SideBar1Space and SideBar6Space go through the Double overload, while the other
                ' spacing attributes go through the String overload.
                oTeklaModelComponent.SetAttribute("SideBarSym", 0)
                oTeklaModelComponent.SetAttribute("SideBar4Space", "")
                oTeklaModelComponent.SetAttribute("nSideBars4", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("SideBar8Space", "")
                oTeklaModelComponent.SetAttribute("nSideBars8", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("SideBar7Space", "")
                oTeklaModelComponent.SetAttribute("nSideBars7", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("SideBar3Space", "")
                oTeklaModelComponent.SetAttribute("nSideBars3", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("SideBarLefRihSym", 0)
                oTeklaModelComponent.SetAttribute("SideBar2Space", "")
                oTeklaModelComponent.SetAttribute("nSideBars2", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("SideBar6Space", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("nSideBars6", 5)
                oTeklaModelComponent.SetAttribute("SideBarTopBottSym", 0)
                oTeklaModelComponent.SetAttribute("SideBar5Space", "")
                oTeklaModelComponent.SetAttribute("nSideBars5", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("SideBar1Space", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("nSideBars1", 3)
                ' HorizontalDist1 and HorizontalDist2 are 50.0 and CrankBottomDist is 300.0.
                ' Bottom distances and bends are 0.0. Top distances step 500.0, 800.0, 1250.0 for
                ' side bar 2, side bar 1 and the corner bar. The attributes ending in 2 get
                ' CDbl(Int32.MinValue).
                oTeklaModelComponent.SetAttribute("CrankingBarSide2", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("CrankingBarSide1", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("CrankingBarCorner", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("CrankingBarOption", 0)
                oTeklaModelComponent.SetAttribute("HorizontalDist2", 50.0)
                oTeklaModelComponent.SetAttribute("HorizontalDist1", 50.0)
                oTeklaModelComponent.SetAttribute("CrankBottomDist", 300.0)
                oTeklaModelComponent.SetAttribute("CrankTopDist", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("CornerBarDirection", 2)
                oTeklaModelComponent.SetAttribute("BotSideBar2Dist", 0.0)
                oTeklaModelComponent.SetAttribute("BotSideBar1Dist", 0.0)
                oTeklaModelComponent.SetAttribute("BotCornBarDist", 0.0)
                oTeklaModelComponent.SetAttribute("BotSideBar2Dist2", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("BotSideBar1Dist2", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("BotCornBarDist2", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("TopSideBar2Dist2", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("TopSideBar1Dist2", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("TopCornBarDist2", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("TopSideBar2Dist", 500.0)
                oTeklaModelComponent.SetAttribute("TopSideBar1Dist", 800.0)
                oTeklaModelComponent.SetAttribute("TopCornBarDist", 1250.0)
                oTeklaModelComponent.SetAttribute("BotSideBar2Bend", 0.0)
                oTeklaModelComponent.SetAttribute("BotSideBar1Bend", 0.0)
                oTeklaModelComponent.SetAttribute("BotCornBarBend", 0.0)
                oTeklaModelComponent.SetAttribute("BotSideBar2Bend2", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("BotSideBar1Bend2", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("BotCornBarBend2", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("TopSideBar2Bend2", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("TopSideBar1Bend2", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("TopCornBarBend2", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("TopSideBar2Bend", 0.0)
                oTeklaModelComponent.SetAttribute("TopSideBar1Bend", 0.0)
                oTeklaModelComponent.SetAttribute("TopCornBarBend", 0.0)
                oTeklaModelComponent.SetAttribute("BarCreateSymmetrical", 0)
                ' The main bar uses series "L", name "REBAR_L", class 3, radius 60.0, size "25"
                ' and grade "B500". Its numbered variants 1 to 3 get empty strings for size and
                ' grade and CDbl(Int32.MinValue) for radius.
                oTeklaModelComponent.SetAttribute("MainBarStNo", 1)
                oTeklaModelComponent.SetAttribute("MainBarSerie", "L")
                oTeklaModelComponent.SetAttribute("MainBarName", "REBAR_L")
                oTeklaModelComponent.SetAttribute("MainBarClass", 3)
                oTeklaModelComponent.SetAttribute("LongSideOption", 0)
                oTeklaModelComponent.SetAttribute("CornerBarSym", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("MainBarRadius3", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("MainBarSize3", "")
                oTeklaModelComponent.SetAttribute("MainBarGrade3", "")
                oTeklaModelComponent.SetAttribute("MainBarRadius2", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("MainBarSize2", "")
                oTeklaModelComponent.SetAttribute("MainBarGrade2", "")
                oTeklaModelComponent.SetAttribute("MainBarRadius1", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("MainBarSize1", "")
                oTeklaModelComponent.SetAttribute("MainBarGrade1", "")
                oTeklaModelComponent.SetAttribute("MainBarRadius", 60.0)
                oTeklaModelComponent.SetAttribute("MainBarSize", "25")
                oTeklaModelComponent.SetAttribute("MainBarGrade", "B500")
                ' StirrupCover is 25.0, the same as the top and bottom covers; the numbered
                ' stirrup covers get CDbl(Int32.MinValue).
                oTeklaModelComponent.SetAttribute("stirrupCovers", 0)
                oTeklaModelComponent.SetAttribute("stirrupCover3", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("stirrupCover2", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("stirrupCover1", CDbl(Int32.MinValue))
                oTeklaModelComponent.SetAttribute("StirrupCover", 25.0)
                ' The selected Beam becomes the component's single input object. SetComponentInput
                ' runs before Insert so the component is attached to that part when it is created.
                Dim teklaModelComponentInput As ComponentInput = New ComponentInput()
                teklaModelComponentInput.AddInputObject(oTeklaModelObject)
                oTeklaModelComponent.SetComponentInput(teklaModelComponentInput)
                oTeklaModelComponent.Insert()
                ' Committing inside the loop makes each insertion permanent before the next object
                ' is processed, so a failure on a later object does not undo earlier ones.
                myTeklaModel.CommitChanges()
            Loop
            Return mReturnIndex
        End Function
    End Class
End Namespace

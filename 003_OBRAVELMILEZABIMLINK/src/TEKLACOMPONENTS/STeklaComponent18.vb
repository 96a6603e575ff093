' Holds the bar sizes, spacings and grade for a two-layer reinforcement mesh, and writes them with
' fixed detailing settings onto a Tekla component numbered 30000018. Values come in through either
' constructor, or through barSI and barSS followed by SETvALUES, which spreads one size and one
' spacing over all four layers. Set_AttributeValues must run last, because it reads the eight mesh
' properties at the moment it is called.
Imports OBRAVEL.MILEZA.BIMLINK.TEKLACOMPONENTS

Namespace TEKLACOMPONENTS

    ' https://developer.tekla.com/tools/components/
    ' https://teklastructures.support.tekla.com/sites/default/files/releases/manager/Contents/Complete%20list%20of%20components.htm

    Public Class STeklaComponent18
        Inherits MILEZA_TEMPLATE_COMPONENT


        Public Property GUIDREFERENCE As String

        ''' <summary>
        ''' Defaults every layer to size "8" at 150 spacing in grade B500, so Set_AttributeValues
        ''' can run with no further setup.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            MeshGrade = "B500"
            MeshSEPRARACION_T1 = 150
            MeshSEPRARACION_T2 = 150
            MeshSEPRARACION_B2 = 150
            MeshSEPRARACION_B1 = 150
            MeshSize_T1 = "8"
            MeshSize_T2 = "8"
            MeshSize_B1 = "8"
            MeshSize_B2 = "8"
        End Sub

        ''' <summary>
        ''' Only SETvALUES reads these two properties; until they are set, barSI holds Nothing and
        ''' barSS holds 0.
        ''' </summary>
        Public Property barSI As String
        Public Property barSS As Double


        ''' <summary>
        ''' Applies one bar size and one spacing to all four layers. For example, New("12", 200)
        ''' gives T1, T2, B1 and B2 size "12" at 200, which later become TopMeshSize,
        ''' TopMeshCrossSize, MeshSize and MeshCrossSize with matching spacings.
        ''' </summary>
        Public Sub New(ByVal BAR As String, S As Double)
            MyBase.New()
            MeshGrade = "B500"
            MeshSEPRARACION_T1 = S
            MeshSEPRARACION_T2 = S
            MeshSEPRARACION_B2 = S
            MeshSEPRARACION_B1 = S
            MeshSize_T1 = BAR
            MeshSize_T2 = BAR
            MeshSize_B1 = BAR
            MeshSize_B2 = BAR
        End Sub

        ''' <summary>
        ''' Overwrites every layer with barSI and barSS, so call it after setting both and before
        ''' Set_AttributeValues. If called earlier, it puts Nothing sizes and 0 spacings over the
        ''' constructor values.
        ''' </summary>
        Public Sub SETvALUES()
            MeshGrade = "B500"
            MeshSEPRARACION_T1 = barSS
            MeshSEPRARACION_T2 = barSS
            MeshSEPRARACION_B2 = barSS
            MeshSEPRARACION_B1 = barSS
            MeshSize_T1 = barSI
            MeshSize_T2 = barSI
            MeshSize_B1 = barSI
            MeshSize_B2 = barSI
        End Sub


        ''' <summary>
        ''' One grade is written to all four grade attributes: main and cross, top and bottom.
        ''' </summary>
        Public Property MeshGrade As String

        ''' <summary>
        ''' T1 and T2 are the top layer's main and cross bars, and B1 and B2 are the bottom layer's;
        ''' sizes are passed to Tekla as strings.
        ''' </summary>
        Public Property MeshSize_T1 As String
        Public Property MeshSize_T2 As String
        Public Property MeshSize_B1 As String
        Public Property MeshSize_B2 As String

        Public Property MeshSEPRARACION_T1 As Double
        Public Property MeshSEPRARACION_T2 As Double
        Public Property MeshSEPRARACION_B1 As Double
        Public Property MeshSEPRARACION_B2 As Double

        ''' <summary>
        ''' The number is set before the standard attribute file is loaded. Every SetAttribute call
        ''' comes after the load, so these values replace any loaded values with the same names;
        ''' keep the load first.
        ''' </summary>
        Public Overrides Sub Set_AttributeValues(ByRef info As Tekla.Structures.Model.Component)
            info.Number = 30000018
            info.LoadAttributesFromFile("standard")

            ' Series labels: T1 and B1 are the main bars, T2 and B2 the cross bars. Bottom bars
            ' use class 2 and name RebarBot, top bars use class 3 and name RebarTop, and each
            ' series numbers from 1.
            info.SetAttribute("BotCrossBarClass", 2)
            info.SetAttribute("BotCrossBarName", "RebarBot")
            info.SetAttribute("BotCrossBarStartNo", 1)
            info.SetAttribute("BotCrossBarSerie", "B2")
            info.SetAttribute("TopCrossBarClass", 3)
            info.SetAttribute("TopCrossBarName", "RebarTop")
            info.SetAttribute("TopCrossBarStartNo", 1)
            info.SetAttribute("TopCrossBarSerie", "T2")
            info.SetAttribute("BottomBarClass", 2)
            info.SetAttribute("BottomBarName", "RebarBot")
            info.SetAttribute("BottomBarStartNo", 1)
            info.SetAttribute("BottomBarSerie", "B1")
            info.SetAttribute("TopBarClass", 3)
            info.SetAttribute("TopBarName", "RebarTop")
            info.SetAttribute("TopBarStartNo", 1)
            info.SetAttribute("TopBarSerie", "T1")
            ' Top layer ends: each bend attribute gets the same large negative constant, each end
            ' attribute gets 1, and all four group extensions are 75.
            info.SetAttribute("TopBendBottom", -2147483648.0)
            info.SetAttribute("TopEndBottom", 1)
            info.SetAttribute("TopBendTop", -2147483648.0)
            info.SetAttribute("TopEndTop", 1)
            info.SetAttribute("TopBendRight", -2147483648.0)
            info.SetAttribute("TopEndRight", 1)
            info.SetAttribute("TopBendLeft", -2147483648.0)
            info.SetAttribute("TopEndLeft", 1)
            info.SetAttribute("TopGroupExtension3", 75.0)
            info.SetAttribute("TopGroupExtension4", 75.0)
            info.SetAttribute("TopGroupExtension", 75.0)
            info.SetAttribute("TopGroupExtension2", 75.0)
            info.SetAttribute("TopCutByFatherPartCut", 0)
            info.SetAttribute("TopCrossBar", 0)
            info.SetAttribute("TopRebartype", 1)
            info.SetAttribute("TopMeshOffsetPlane", 40.0)
            info.SetAttribute("TopSecondaryNoBars", -2147483648.0)
            ' Top mesh: cross spacing and size come from T2, main spacing and size from T1, and
            ' both grades from MeshGrade.
            info.SetAttribute("TopCrossSpacing", MeshSEPRARACION_T2)
            info.SetAttribute("TopSecondaryBarType", 0)
            info.SetAttribute("TopMeshCrossSize", MeshSize_T2)
            info.SetAttribute("TopMeshCrossGrade", MeshGrade)
            info.SetAttribute("TopPrimaryNoBars", -2147483648.0)
            info.SetAttribute("TopMainSpacing", MeshSEPRARACION_T1)
            info.SetAttribute("TopPrimaryBarType", 0)
            info.SetAttribute("TopMeshSize", MeshSize_T1)
            info.SetAttribute("TopMeshGrade", MeshGrade)

            ' The bottom layer mirrors the top with 50 group extensions. Most of its mesh
            ' attributes lack the Bottom prefix: MainSpacing and MeshSize take B1, and
            ' CrossSpacing and MeshCrossSize take B2.
            info.SetAttribute("BottomBendBottom", -2147483648.0)
            info.SetAttribute("BottomEndBottom", 1)
            info.SetAttribute("BottomBendTop", -2147483648.0)
            info.SetAttribute("BottomEndTop", 1)
            info.SetAttribute("BottomBendRight", -2147483648.0)
            info.SetAttribute("BottomEndRight", 1)
            info.SetAttribute("BottomBendLeft", -2147483648.0)
            info.SetAttribute("BottomEndLeft", 1)
            info.SetAttribute("BottomGroupExt3", 50.0)
            info.SetAttribute("BottomGroupExt4", 50.0)
            info.SetAttribute("BottomGroupExt", 50.0)
            info.SetAttribute("BottomGroupExt2", 50.0)
            info.SetAttribute("BotCutByFatherPartCut", 0)
            info.SetAttribute("BottomCrossBar", 0)
            info.SetAttribute("Rebartype", 1)
            info.SetAttribute("MeshOffsetInPlane", 40.0)
            info.SetAttribute("BottomSecondaryNoBars", -2147483648.0)
            info.SetAttribute("CrossSpacing", MeshSEPRARACION_B2)
            info.SetAttribute("BottomSecondaryBarType", 0)
            info.SetAttribute("MeshCrossSize", MeshSize_B2)
            info.SetAttribute("MeshCrossGrade", MeshGrade)
            info.SetAttribute("BottomPrimaryNoBars", -2147483648.0)
            info.SetAttribute("MainSpacing", MeshSEPRARACION_B1)
            info.SetAttribute("BottomPrimaryBarType", 0)
            info.SetAttribute("MeshSize", MeshSize_B1)
            info.SetAttribute("MeshGrade", MeshGrade)

            ' Settings shared by both layers: directions, edge offsets of 50 for cross bars and
            ' 100 for main bars, and a z offset of 50 for each layer.
            info.SetAttribute("MacroIsRunning", 0)
            info.SetAttribute("UpDirection", 1)
            info.SetAttribute("MainDirection", 2)
            info.SetAttribute("CreateRebars", 0)
            info.SetAttribute("CrossBarEdgeOffset2", 50.0)
            info.SetAttribute("CrossBarEdgeOffset1", 50.0)
            info.SetAttribute("MainBarEdgeOffset2", 100.0)
            info.SetAttribute("MainBarEdgeOffset1", 100.0)
            info.SetAttribute("MeshZOffset", 50.0)
            info.SetAttribute("TopMeshZOffset", 50.0)
        End Sub

    End Class
End Namespace

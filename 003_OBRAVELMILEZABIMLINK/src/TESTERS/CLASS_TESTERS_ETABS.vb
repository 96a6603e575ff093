' Exercises the ETABS and SAP2000 APIs through paired overloads that run the same steps on either
' program's cSapModel. The model-building tests first initialize a new model in kgf, mm and °C.
' Only when that call returns 0 do they create a template and place a coordinate system at (1000,
' 1000). The drawing and material tests act on whatever model is already open, in its current
' units.
Imports ETABSv17
Namespace TESTERS
    Public NotInheritable Class CLASS_TESTERS_ETABS
        Public Shared Function Test_30_Floors_GridOnly(csimodel As ETABSv17.cSapModel) As Integer

            Dim result As Integer = -1
            Dim ETABSRet As Integer = -1
            ETABSRet = csimodel.InitializeNewModel(ETABSv17.eUnits.kgf_mm_C)
            If ETABSRet = 0 Then
                ' Thirty storeys of 3600 mm sit over a 4500 mm bottom storey, with 10 by 6 grid
                ' lines at 6000 and 7000 mm. Total height is 4500 + 29 × 3600 = 108900 mm, and the
                ' plan spans 9 × 6000 = 54000 mm by 5 × 7000 = 35000 mm.
                ETABSRet = csimodel.File.NewGridOnly(30, 3600, 4500, 10, 6, 6000, 7000)
                ETABSRet = csimodel.GridSys.SetGridSys("Csys1", 1000, 1000, 0)
            End If
            Return result
        End Function

        Public Shared Function Test_30_Floors_GridOnly(csimodel As SAP2000v1.cSapModel) As Integer

            Dim result As Integer = -1
            Dim ETABSRet As Integer = -1
            ETABSRet = csimodel.InitializeNewModel(SAP2000v1.eUnits.kgf_mm_C)
            If ETABSRet = 0 Then
                ' The SAP2000 template counts bays rather than lines, so 10 bays at 6000 mm and 6
                ' at 7000 mm give 11 by 7 grid lines, one more each way than the ETABS overload,
                ' with every storey 3600 mm high.
                ETABSRet = csimodel.File.New3DFrame(SAP2000v1.e3DFrameType.OpenFrame, 30, 3600, 10, 6000, 6, 7000, True)
                ETABSRet = csimodel.CoordSys.SetCoordSys("CSys1", 1000, 1000, 0, 0, 0, 0)
            End If
            Return result
        End Function

        Public Shared Function Test_New_Blank(csimodel As ETABSv17.cSapModel) As Integer

            Dim result As Integer = -1
            Dim ETABSRet As Integer = -1
            ETABSRet = csimodel.InitializeNewModel(ETABSv17.eUnits.kgf_mm_C)
            If ETABSRet = 0 Then
                ETABSRet = csimodel.File.NewBlank()
                ETABSRet = csimodel.GridSys.SetGridSys("Csys1", 1000, 1000, 0)
            End If
            Return result
        End Function

        Public Shared Function Test_New_Blank(csimodel As SAP2000v1.cSapModel) As Integer

            Dim result As Integer = -1
            Dim ETABSRet As Integer = -1
            ETABSRet = csimodel.InitializeNewModel(SAP2000v1.eUnits.kgf_mm_C)
            If ETABSRet = 0 Then
                ETABSRet = csimodel.File.NewBlank()
                ETABSRet = csimodel.CoordSys.SetCoordSys("CSys1", 1000, 1000, 0, 0, 0, 0)
            End If
            Return result
        End Function

        Public Shared Function Test_Draw_New_Frame(csimodel As ETABSv17.cSapModel) As Integer
            Dim result As Integer = -1
            Dim ETABSRet As Integer = -1
            ' Draws one frame from (1, 2, 3) to (5, 6, 7) in the Global system; no model is
            ' initialized first, so these values are read in the open model's current units.
            ETABSRet = csimodel.FrameObj.AddByCoord(1, 2, 3, 5, 6, 7, "", "", "", "Global")
            Return result
        End Function

        Public Shared Function Test_Draw_New_Frame(csimodel As SAP2000v1.cSapModel) As Integer
            Dim result As Integer = -1
            Dim ETABSRet As Integer = -1
            ETABSRet = csimodel.FrameObj.AddByCoord(1, 2, 3, 5, 6, 7, "", "", "", "Global")
            Return result
        End Function

        Public Shared Function Test_New_Material(csimodel As SAP2000v1.cSapModel) As Integer
            Dim result As Integer = -1
            Dim ETABSRet As Integer = -1
            ' With eMatType.Concrete as the material type, the concrete grade argument is the one
            ' that selects the material.
            ETABSRet = csimodel.PropMaterial.AddQuick("", SAP2000v1.eMatType.Concrete, SAP2000v1.eMatTypeSteel.ASTM_A992_Fy50, SAP2000v1.eMatTypeConcrete.FC3000_NormalWeight, SAP2000v1.eMatTypeAluminum.A6061_T6, SAP2000v1.eMatTypeColdFormed.ASTM_A653SQGr50, SAP2000v1.eMatTypeRebar.ASTM_A615Gr60, SAP2000v1.eMatTypeTendon.ASTM_A416Gr270, "")
            Return result
        End Function

    End Class
End Namespace

' Writes materials, grids, beams and columns into a Tekla model. The model comes from the
' constructor, either as an existing instance or as a new connection, and every write commits
' through GetModel. Each write method builds one object, inserts it and commits. It returns True
' only when its last Insert or Modify and the commit both succeed; any exception is caught, and
' the method returns whatever result held at that moment. Beams and columns also get a fixed set
' of user properties and a fixed Finish after insertion.
Imports OBRAVEL.MILEZA.BIMLINK.INFO
Imports OBRAVEL.MILEZA.BIMLINK.INFO_STRUCTURES

Namespace WRITERS
    Partial Public Class cDetailingTekla
        Inherits cWrite_Tekla
        ''' <summary>
        ''' Model used for every commit; it is set once by a constructor and returned by GetModel.
        ''' </summary>
        Private mymodel As Tekla.Structures.Model.Model
        Protected dic_Frames_Beams As SortedDictionary(Of String, sInfo_FrameBase)
        Protected dic_Frames_Colum As SortedDictionary(Of String, sInfo_FrameBase)
        ''' <summary>
        ''' Uses the caller's model instance for all later commits.
        ''' </summary>
        Public Sub New(linkVar As Tekla.Structures.Model.Model)
            Me.mymodel = linkVar
        End Sub
        Public Sub New()
            ' A new Model object connects to the running Tekla Structures instance.
            Me.mymodel = New Tekla.Structures.Model.Model
            If Me.mymodel.GetConnectionStatus Then
            Else
            End If

        End Sub
        Public Overrides Function GetModel() As Tekla.Structures.Model.Model
            Return mymodel
        End Function
        Public Function WriteNewMaterial(materialName As String, materialDensity As Double, materialType As eMatTypeString) As Boolean
            Dim result As Boolean = False
            Try

                Dim ItemMaterial As New Tekla.Structures.Catalogs.MaterialItem
                ItemMaterial.MaterialName = materialName
                ' The material type is looked up by the enum member's name; a name missing from
                ' dic_Materials_Type throws KeyNotFoundException, which the Catch below absorbs,
                ' so the method returns False.
                ItemMaterial.Type = Me.dic_Materials_Type(materialType.ToString)
                ItemMaterial.AliasName1 = ""
                ItemMaterial.AliasName2 = ""
                ItemMaterial.AliasName3 = ""
                ItemMaterial.ProfileDensity = materialDensity
                ' One density serves both profile and plate use of the material.
                ItemMaterial.PlateDensity = materialDensity
                result = ItemMaterial.Insert()
                ' The commit result is combined with the Insert result, so both must succeed.
                result = Me.GetModel.CommitChanges() AndAlso result
            Catch ex As Exception

            End Try
            Return result
        End Function

        Public Function WriteNewGridSys(Name As String, Xo As Double, Yo As Double, Zo As Double _
                                        , XLabel As String, YLabel As String, ZLabel As String _
                                        , XCoord As String, YCoord As String, ZCoord As String) As Boolean
            Dim result As Boolean = False
            Try
                Dim GridVariable As New Tekla.Structures.Model.Grid
                GridVariable.Name = Name
                GridVariable.Origin = New Tekla.Structures.Geometry3d.Point(Xo, Yo, 0)
                GridVariable.LabelX = XLabel
                GridVariable.LabelY = YLabel
                GridVariable.LabelZ = ZLabel
                ' Coordinate strings are passed to Tekla unchanged, so they must already be in
                ' Tekla's grid coordinate syntax.
                GridVariable.CoordinateX = XCoord
                GridVariable.CoordinateY = YCoord
                GridVariable.CoordinateZ = ZCoord
                result = GridVariable.Insert()
                result = Me.GetModel.CommitChanges() AndAlso result
            Catch ex As Exception

            End Try
            Return result
        End Function

        Public Function WriteNewGridSysRadial(Name As String, Xo As Double, Yo As Double, Zo As Double _
                                              , XLabel As String, YLabel As String, ZLabel As String _
                                              , XCoord As String, YCoord As String, ZCoord As String) As Boolean
            Dim result As Boolean = False
            Try
                Dim GridVariable As New Tekla.Structures.Model.RadialGrid
                GridVariable.Name = Name
                GridVariable.Origin = New Tekla.Structures.Geometry3d.Point(Xo, Yo, 0)
                ' For a radial grid the X arguments feed the radial labels and coordinates and the
                ' Y arguments the angular ones, while Z keeps its meaning.
                GridVariable.RadialLabels = XLabel
                GridVariable.AngularLabels = YLabel
                GridVariable.LabelZ = ZLabel
                GridVariable.RadialCoordinates = XCoord
                GridVariable.AngularCoordinates = YCoord
                GridVariable.CoordinateZ = ZCoord
                result = GridVariable.Insert()
                result = Me.GetModel.CommitChanges() AndAlso result
            Catch ex As Exception

            End Try
            Return result
        End Function
        Public Function WriteNewFrame_BEAM(Name As String, Material As String, B As Double, H As Double _
                                          , X1 As Double, Y1 As Double, Z1 As Double _
                                          , X2 As Double, Y2 As Double, Z2 As Double) As Boolean
            Dim result As Boolean = False
            Try
                Dim BeamVariable As Tekla.Structures.Model.Beam
                Try
                    Dim BeamVariable2 As New Tekla.Structures.Model.Beam
                    BeamVariable2.Name = Name
                    BeamVariable = BeamVariable2
                    BeamVariable.StartPoint = New Tekla.Structures.Geometry3d.Point(X1, Y1, Z1)
                    BeamVariable.EndPoint = New Tekla.Structures.Geometry3d.Point(X2, Y2, Z2)
                    ' Depth BEHIND places the section to one side of its reference line instead of
                    ' centering it, unlike the MIDDLE setting in the column writer.
                    BeamVariable.Position.Depth = Tekla.Structures.Model.Position.DepthEnum.BEHIND


                    ' The profile string puts height before width, so H = 600 and B = 300 give
                    ' "600*300".
                    BeamVariable.Profile.ProfileString = String.Format("{0}*{1}", H, B)
                    BeamVariable.Material.MaterialString = Material
                    ' The beam must be inserted before its GUID can be read and user properties
                    ' attached. The Finish and cast unit type set afterwards reach the model
                    ' through Modify, whose result replaces Insert's.
                    result = BeamVariable.Insert

                    ''Propiedades de usuario
                    BeamVariable.SetUserProperty("ID_GUID_ETABS", BeamVariable.Finish)  ''ETABS_ID

                    BeamVariable.SetUserProperty("ID_GUID_TEKLA", BeamVariable.Identifier.GUID.ToString)   ''TKBUILDER_ID  THIS
                    BeamVariable.SetUserProperty("ID_ZENLELIX", "ETABSV17")  ''ETABS ID
                    BeamVariable.SetUserProperty("ID_DET", "DETAILING")  ''Detailing ID
                    BeamVariable.SetUserProperty("ID_ZENLELIX_3D", "SAMPLE-RESELLER")
                    BeamVariable.SetUserProperty("ID_SOFT", "MILEZA-BIM-LINK")
                    BeamVariable.SetUserProperty("ID_DVLPR", "JANE DEVELOPER")      ''DEVELPOPER
                    ' Finish is overwritten only after its earlier value was copied into
                    ' ID_GUID_ETABS; reversing these steps would store the fixed tag there
                    ' instead.
                    BeamVariable.Finish = "MILEZA-BIM-LINK"

                    BeamVariable.CastUnitType = Tekla.Structures.Model.Part.CastUnitTypeEnum.CAST_IN_PLACE
                    result = BeamVariable.Modify()
                    result = Me.GetModel.CommitChanges() AndAlso result
                Catch ex As Exception

                End Try
            Catch ex As Exception

            End Try
            Return result
        End Function
        Public Function WriteNewFrame_COL(Name As String, Material As String, B As Double, H As Double, Angle As Double _
                                          , X1 As Double, Y1 As Double, Z1 As Double _
                                          , X2 As Double, Y2 As Double, Z2 As Double) As Boolean
            Dim result As Boolean = False
            Try
                Dim BeamVariable As Tekla.Structures.Model.Beam
                Try
                    ' Creating the Beam with BeamTypeEnum.COLUMN makes the part a column. Unlike
                    ' WriteNewFrame_BEAM, it is centered on its axis in both depth and plane and
                    ' rotated by Angle.
                    Dim BeamVariable2 As New Tekla.Structures.Model.Beam(Tekla.Structures.Model.Beam.BeamTypeEnum.COLUMN)
                    BeamVariable2.Name = Name
                    BeamVariable = BeamVariable2
                    BeamVariable.StartPoint = New Tekla.Structures.Geometry3d.Point(X1, Y1, Z1)
                    BeamVariable.EndPoint = New Tekla.Structures.Geometry3d.Point(X2, Y2, Z2)
                    BeamVariable.Position.Depth = Tekla.Structures.Model.Position.DepthEnum.MIDDLE
                    BeamVariable.Position.Plane = Tekla.Structures.Model.Position.PlaneEnum.MIDDLE
                    BeamVariable.Position.RotationOffset = Angle
                    BeamVariable.Profile.ProfileString = String.Format("{0}*{1}", H, B)
                    BeamVariable.Material.MaterialString = Material
                    result = BeamVariable.Insert

                    ''Propiedades de usuario
                    BeamVariable.SetUserProperty("ID_GUID_ETABS", "Not Implemented")  ''ETABS_ID

                    BeamVariable.SetUserProperty("ID_GUID_TEKLA", BeamVariable.Identifier.GUID.ToString)   ''TKBUILDER_ID  THIS
                    BeamVariable.SetUserProperty("ID_ZENLELIX", "ETABSV17")  ''ETABS ID
                    BeamVariable.SetUserProperty("ID_DET", "DETAILING")  ''Detailing ID
                    BeamVariable.SetUserProperty("ID_ZENLELIX_3D", "SAMPLE-RESELLER")
                    BeamVariable.SetUserProperty("ID_SOFT", "MILEZA-BIM-LINK")
                    BeamVariable.SetUserProperty("ID_DVLPR", "JANE DEVELOPER")      ''DEVELPOPER
                    BeamVariable.Finish = "MILEZA-BIM-LINK"


                    BeamVariable.CastUnitType = Tekla.Structures.Model.Part.CastUnitTypeEnum.CAST_IN_PLACE
                    ' As in WriteNewFrame_BEAM, Modify stores the post-insert changes, and its
                    ' result, combined with the commit, becomes the return value.
                    result = BeamVariable.Modify()
                    result = Me.GetModel.CommitChanges() AndAlso result
                Catch ex As Exception

                End Try
            Catch ex As Exception

            End Try
            Return result
        End Function

    End Class

End Namespace

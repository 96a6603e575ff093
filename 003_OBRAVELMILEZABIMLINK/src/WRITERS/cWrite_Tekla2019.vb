' Turns lists of structural element records into Tekla parts: contour plates for floors, panel
' beams for walls, and beam or column parts for frames. Each builder is Shared and follows one
' pattern. It creates a new part per record, builds the name from formatName, keeps the source
' GUID or a tag, sets the class from the section color, and adds the part to a returned list. Only
' the helix wall builder inserts its parts into the model; the others only return them. GetModel
' hands out one lazily created Model per instance.
Imports Tekla.Structures
Imports Tekla.Structures.Model
Imports Tekla.Structures.Model.Operations
Namespace WRITERS
   ''' <summary>
   ''' Exporta elementos de mileza a modelos tekla
   ''' </summary>
   Public NotInheritable Class cWrite_Tekla2019
      Inherits cWrite_Tekla


      ''' <summary>
      ''' Modelo de Tekla
      ''' </summary>
      Private myTeklaModel As Tekla.Structures.Model.Model
      ''' <summary>
      ''' Formato del nombre
      ''' </summary>
      Protected Const formatName As String = "EC:{0}:{1}:{2}"

      ''' <summary>
      ''' Obtiene la lista de pisos en Tekla
      ''' </summary>
      ''' <returns></returns>
      Public Shared Function Get_ListOf_Floors_From_InfoAreaFloor(listof_infos As List(Of INFO_STRUCTURES.sInfo_AreaFloor)) As List(Of ContourPlate)
         ' One plate per record, in input order; an empty input list gives an empty result.
         Dim mylist_of_tekla_floors As New List(Of ContourPlate)
         For Each myinfoarea As INFO_STRUCTURES.sInfo_AreaFloor In listof_infos
            Dim myfloor As New ContourPlate
            myfloor.Contour = myinfoarea.Contour
            myfloor.Name = String.Format(formatName, myinfoarea.Name, myinfoarea.Label, myinfoarea.Story)
            ' Finish carries the source element GUID rather than a finish code, so each part can
            ' be traced back to its record.
            myfloor.Finish = myinfoarea.GUID
            ' Floors use depth BEHIND, straight walls use FRONT, and helix walls and braces use
            ' MIDDLE, so each kind is placed differently relative to its reference geometry.
            myfloor.Position.Depth = Position.DepthEnum.BEHIND
            myfloor.Profile.ProfileString = myinfoarea.ProfileString
            myfloor.Material = myinfoarea.Material
            myfloor.CastUnitType = myinfoarea.CastUnitType()
            ' Class is the text form of the section color, so parts share a class exactly when
            ' their sections share a color.
            myfloor.Class = myinfoarea.SectionProperty.color.ToString
            mylist_of_tekla_floors.Add(myfloor)
         Next
         Return mylist_of_tekla_floors
      End Function

      ''' <summary>
      ''' Obtiene la lista de muros en Tekla
      ''' </summary>
      ''' <returns></returns>
      Public Shared Function Get_ListOf_Walls_From_InfoAreaWall(ByVal listof_areasinfo As List(Of INFO_STRUCTURES.sInfo_AreaWalls)) As List(Of Beam)
         Dim mylist_of_tekla_walls As New List(Of Beam)
         For Each myareainfo As INFO_STRUCTURES.sInfo_AreaWalls In listof_areasinfo
            ' Walls are PANEL-type beams laid from StartPoint to EndPoint. Their cross-section
            ' comes from ProfileStringForTekla rather than from a contour.
            Dim mywall As New Beam(Beam.BeamTypeEnum.PANEL)
            mywall.Name = String.Format(formatName, myareainfo.Name, myareainfo.Label, myareainfo.Story)
            mywall.Finish = myareainfo.GUID
            mywall.Position.Depth = Position.DepthEnum.FRONT
            mywall.StartPoint = myareainfo.StartPoint
            mywall.EndPoint = myareainfo.EndPoint
            mywall.Material = myareainfo.Material
            mywall.Profile.ProfileString = myareainfo.ProfileStringForTekla()
            mywall.CastUnitType = myareainfo.CastUnitType()
            mywall.Class = myareainfo.SectionProperty.color.ToString
            mylist_of_tekla_walls.Add(mywall)
         Next
         Return mylist_of_tekla_walls
      End Function

        ''' <summary>
        ''' Obtiene la lista de muros en Tekla
        ''' </summary>
        ''' <returns></returns>
        Public Shared Function Get_ListOf_HelixWalls_From_InfoAreaWall(ByVal listof_areasinfo As List(Of INFO_STRUCTURES.sInfo_AreaWalls)) As List(Of Beam)
        Dim mylist_of_tekla_walls As New List(Of Beam)
        For Each myareainfo As INFO_STRUCTURES.sInfo_AreaWalls In listof_areasinfo
            Dim mywall As New Beam(Beam.BeamTypeEnum.PANEL)
            mywall.Name = String.Format(formatName, myareainfo.Name, myareainfo.Label, myareainfo.Story)
                ' Here Finish holds a fixed tag instead of the GUID; the source GUID is stored in
                ' a user property after Insert.
                mywall.Finish = "MILEZA-BIM-LINK"
                mywall.Position.Depth = Position.DepthEnum.MIDDLE
            mywall.StartPoint = myareainfo.StartPoint
            mywall.EndPoint = myareainfo.EndPoint
            mywall.Material = myareainfo.Material
            ' The profile comes from ProfileStringHELIX_STEP, not from ProfileStringForTekla as in
            ' Get_ListOf_Walls_From_InfoAreaWall.
            mywall.Profile.ProfileString = myareainfo.ProfileStringHELIX_STEP
            mywall.CastUnitType = myareainfo.CastUnitType()
            mywall.Class = myareainfo.SectionProperty.color.ToString

                ' The Identifier GUID is only assigned by Insert, and only parts in the model keep
                ' user properties, so the tags come after Insert.
                mywall.Insert()
                mywall.SetUserProperty("ID_SOFT", "MILEZA-BIM-LINK")
                mywall.SetUserProperty("ID_DVLPR", "ALEX MORGAN")
                mywall.SetUserProperty("ID_ZENLELIX", "ETABSV17")
                mywall.SetUserProperty("ID_ZENLELIX_3D", "PARTNER-3D")
                mywall.SetUserProperty("ID_GUID_ETABS", myareainfo.GUID)
                mywall.SetUserProperty("ID_GUID_TEKLA", mywall.Identifier.GUID.ToString)
                ' Each wall added here has already been inserted and tagged.
                mylist_of_tekla_walls.Add(mywall)
        Next
        Return mylist_of_tekla_walls
    End Function


      ''' <summary>
      ''' Obtiene la lista de vigas en Tekla
      ''' </summary>
      ''' <returns></returns>
      Public Shared Function Get_ListOf_Beams_From_LofInfoFrames(listof_framesinfo As List(Of INFO_STRUCTURES.sInfo_FrameBase)) As List(Of Beam)
      Dim mylistofbeams As New List(Of Beam)
      For Each myframeinfo As INFO_STRUCTURES.sInfo_FrameBase In listof_framesinfo
         Dim mybeam As New Beam(Beam.BeamTypeEnum.BEAM)
         mybeam.Name = String.Format(formatName, myframeinfo.Name, myframeinfo.Label, myframeinfo.Story)
         mybeam.Finish = myframeinfo.GUID
         mybeam.Position.Depth = Position.DepthEnum.BEHIND
            mybeam.Position.Plane = Position.PlaneEnum.MIDDLE
         mybeam.StartPoint = myframeinfo.StartPoint
            ' Rigid end lengths are scaled by 10 into offsets along the beam. For example, L1 = 25
            ' gives StartPointOffset.Dx = 250, which moves the start toward the end.
            mybeam.StartPointOffset.Dx = myframeinfo.Rigidity.L1 * 10
         mybeam.EndPoint = myframeinfo.EndPoint
            ' The value is negated so the end moves back toward the start. With L1 = 25 and L2 =
            ' 30, Dx is -300, and the two offsets shorten the part by 550 from its node-to-node
            ' length.
            mybeam.EndPointOffset.Dx = -myframeinfo.Rigidity.L2 * 10
            ' RotationOffset takes the local axes angle unchanged.
            mybeam.Position.RotationOffset = myframeinfo.LocalAxes.Angle
            ' The profile text is derived from the section through cTools_ETABSV17, whereas floors
            ' and walls read it from the record.
            mybeam.Profile.ProfileString = TOOLS.cTools_ETABSV17.Get_ProfileString_tekla(myframeinfo.SectionProperty)
            mybeam.Material = myframeinfo.Material
         mybeam.CastUnitType = myframeinfo.CastUnitType()
         mybeam.Class = myframeinfo.SectionProperty.color.ToString
         mylistofbeams.Add(mybeam)
      Next
      Return mylistofbeams
   End Function

      ''' <summary>
      ''' Obtiene la lista de arriostramientos en Tekla
      ''' </summary>
      ''' <returns></returns>
      Public Shared Function Get_ListOf_Braces_From_LofInfoFrames(listof_framesinfo As List(Of INFO_STRUCTURES.sInfo_FrameBase)) As List(Of Beam)
      Dim mylistofbeams As New List(Of Beam)
      Dim [myclass] As New READERS.ZENLELIX.CLASS_ETABS_TO_MILEZA
      For Each myframeinfo As INFO_STRUCTURES.sInfo_FrameBase In listof_framesinfo
         ' Braces use the same BEAM type as beams but have depth MIDDLE and no end offsets, so
         ' they run node to node.
         Dim mybeam As New Beam(Beam.BeamTypeEnum.BEAM)
         mybeam.Name = String.Format(formatName, myframeinfo.Name, myframeinfo.Label, myframeinfo.Story)
         mybeam.Finish = myframeinfo.GUID
         mybeam.Position.Depth = Position.DepthEnum.MIDDLE
            mybeam.Position.Plane = Position.PlaneEnum.MIDDLE
            mybeam.StartPoint = myframeinfo.StartPoint
         mybeam.EndPoint = myframeinfo.EndPoint
            mybeam.Position.RotationOffset = myframeinfo.LocalAxes.Angle
            mybeam.Profile.ProfileString = TOOLS.cTools_ETABSV17.Get_ProfileString_tekla(myframeinfo.SectionProperty)
            mybeam.Material = myframeinfo.Material
         mybeam.CastUnitType = myframeinfo.CastUnitType()
         mybeam.Class = myframeinfo.SectionProperty.color.ToString
         mylistofbeams.Add(mybeam)
      Next
      Return mylistofbeams
   End Function


      ''' <summary>
      ''' Obtiene la lista de columnas en Tekla
      ''' </summary>
      ''' <returns></returns>
      Public Shared Function Get_ListOf_Column_From_LofInfoFrames(listof_framesinfo As List(Of INFO_STRUCTURES.sInfo_FrameBase)) As List(Of Beam)
      Dim mylist_of_tekla_column As New List(Of Beam)
         For Each myinfo As INFO_STRUCTURES.sInfo_FrameBase In listof_framesinfo
         Dim mycolumn As New Beam(Beam.BeamTypeEnum.COLUMN)
         mycolumn.Name = String.Format(formatName, myinfo.Name, myinfo.Label, myinfo.Story)
         mycolumn.Finish = myinfo.GUID
         mycolumn.Position.Depth = Position.DepthEnum.MIDDLE
         ' Insertion-point offsets are scaled by 10. For example, off_1 = {5, -3} gives
         ' DepthOffset 50 and PlaneOffset -30, which shifts the section off the column line.
         mycolumn.Position.DepthOffset = myinfo.InsertionPoint.off_1(0) * 10
         mycolumn.Position.Plane = Position.PlaneEnum.MIDDLE
         mycolumn.Position.PlaneOffset = myinfo.InsertionPoint.off_1(1) * 10
         ' Rotation TOP combined with the local axes angle as RotationOffset fixes the section
         ' orientation.
         mycolumn.Position.Rotation = Position.RotationEnum.TOP
         mycolumn.Position.RotationOffset = myinfo.LocalAxes.Angle
         mycolumn.StartPoint = myinfo.StartPoint
         mycolumn.EndPoint = myinfo.EndPoint
         mycolumn.Material = myinfo.Material
            mycolumn.Profile.ProfileString = TOOLS.cTools_ETABSV17.Get_ProfileString_tekla(myinfo.SectionProperty)
         mycolumn.CastUnitType = myinfo.CastUnitType()
         mycolumn.Class = myinfo.SectionProperty.color.ToString
         mylist_of_tekla_column.Add(mycolumn)
      Next
      Return mylist_of_tekla_column
   End Function


      ''' <summary>
      ''' Obtiene la lista de vigas en Tekla
      ''' </summary>
      ''' <returns></returns>
      Public Shared Function Get_ListOf_Beams_From_LofInfoFrames2(listof_framesinfo As List(Of INFO_STRUCTURES.sInfo_FrameBase)) As List(Of Beam)
      ' Matches Get_ListOf_Beams_From_LofInfoFrames except that no rigid end offsets are applied,
      ' so the part spans the full length from StartPoint to EndPoint.
      Dim mylistofbeams As New List(Of Beam)
      For Each myframeinfo As INFO_STRUCTURES.sInfo_FrameBase In listof_framesinfo
         Dim mybeam As New Beam(Beam.BeamTypeEnum.BEAM)
         mybeam.Name = String.Format(formatName, myframeinfo.Name, myframeinfo.Label, myframeinfo.Story)
         mybeam.Finish = myframeinfo.GUID
         mybeam.Position.Depth = Position.DepthEnum.BEHIND
            mybeam.Position.Plane = Position.PlaneEnum.MIDDLE
            mybeam.StartPoint = myframeinfo.StartPoint
         mybeam.EndPoint = myframeinfo.EndPoint
            mybeam.Position.RotationOffset = myframeinfo.LocalAxes.Angle
            mybeam.Profile.ProfileString = TOOLS.cTools_ETABSV17.Get_ProfileString_tekla(myframeinfo.SectionProperty)
            mybeam.Material = myframeinfo.Material
         mybeam.CastUnitType = myframeinfo.CastUnitType()
         mybeam.Class = myframeinfo.SectionProperty.color.ToString
         mylistofbeams.Add(mybeam)
      Next
      Return mylistofbeams
   End Function


      ''' <summary>
      ''' Construye y retorna el modelo de tekla de mileza
      ''' </summary>
      ''' <returns></returns>
      Public Overrides Function GetModel() As Tekla.Structures.Model.Model
         ' Uses function-name assignment: the cached model is the result when present. On the
         ' first call the field is Nothing, so a new Model is created, stored and returned, and
         ' later calls on the same instance reuse it.
         GetModel = myTeklaModel
         If myTeklaModel Is Nothing Then
            myTeklaModel = New Tekla.Structures.Model.Model
            GetModel = myTeklaModel
         End If
      End Function


   End Class

End Namespace

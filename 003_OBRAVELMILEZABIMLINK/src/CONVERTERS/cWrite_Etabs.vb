' Adds frame and area objects to an ETABS analysis model and reads or writes concrete rebar data
' for frame sections, all through the CSI API model object held in csimodel. Each InsertToModel
' overload passes one struct, or each struct in a list, to an AddByCoord call in the Global
' coordinate system. The rebar setters first query the model for the section's property type and
' material, then call SetRebar* only when shape, pattern or rebar type, and concrete material all
' match. Nothing in this class assigns csimodel, so a derived class must set it before any method
' runs, and callresult always holds the status of the most recent API call.
Imports OBRAVEL.MILEZA.BIMLINK.INFO_STRUCTURES
Imports ETABSv17

Namespace CONVERTERS
    Public MustInherit Class cWrite_Etabs
        ''' <summary>
        ''' API model handle that every method dereferences without a null check.
        ''' </summary>
        Protected csimodel As ETABSv17.cSapModel
        ''' <summary>
        ''' The InsertToModel overloads always return -1, so this property is the only place their
        ''' API status can be read.
        ''' </summary>
        Property callresult As Integer
#Region "InsertToModel() Methods"
        ''' <summary>
        ''' Function to insert a new frame element in an analysis model
        ''' </summary>
        ''' <param name="infoFrame">Components required to insert a frame element from an analysis model</param>
        ''' <returns></returns>
        Function InsertToModel(ByVal infoFrame As sInfo_FrameBase) As Integer
            Dim functionreturnvalue As Integer = -1
            ' The frame runs from P1_ to P2_ in Global coordinates.
            callresult = csimodel.FrameObj.AddByCoord(infoFrame.P1_.X, infoFrame.P1_.Y, infoFrame.P1_.Z, infoFrame.P2_.X, infoFrame.P2_.Y, infoFrame.P2_.Z, infoFrame.Name, infoFrame.Section, "", "Global")

            Return functionreturnvalue
        End Function
        ''' <summary>
        ''' Function to create lines from a strucutre list
        ''' </summary>
        ''' <param name="ListOf_infoFrame"></param>
        ''' <returns></returns>
        Function InsertToModel(ByVal ListOf_infoFrame As List(Of sInfo_FrameBase)) As Integer
            Dim functionreturnvalue As Integer = -1
            For Each infoFrame As sInfo_FrameBase In ListOf_infoFrame
                ' Each iteration overwrites callresult, so after the loop it reports only the last
                ' frame's status. An empty list makes no call and leaves the previous value in
                ' place.
                callresult = csimodel.FrameObj.AddByCoord(infoFrame.P1_.X, infoFrame.P1_.Y, infoFrame.P1_.Z, infoFrame.P2_.X, infoFrame.P2_.Y, infoFrame.P2_.Z, infoFrame.Name, infoFrame.Section, "", "Global")

            Next

            Return functionreturnvalue
        End Function
        ''' <summary>
        ''' Function to insert a new area element (Ex. Floor) in an analysis model
        ''' </summary>
        ''' <param name="infoArea">Components required to insert an area element (Floors) from an analysis model</param>
        ''' <returns></returns>
        Function InsertToModel(ByVal infoArea As sInfo_AreaFloor) As Integer
            Dim functionreturnvalue As Integer = -1
            ' numberofpoints tells the API how many entries of the X, Y and Z arrays form the
            ' polygon's corners.
            callresult = csimodel.AreaObj.AddByCoord(infoArea.numberofpoints, infoArea.X, infoArea.Y, infoArea.Z, infoArea.Name, infoArea.Section, "", "Global")
            ' GetGUID looks the object up by the name AddByCoord returned, so it has to run after
            ' the add.
            callresult = csimodel.AreaObj.GetGUID(infoArea.Name, infoArea.GUID)

            Return functionreturnvalue
        End Function

        ''' <summary>
        ''' Function to create Floors from a strucutre list
        ''' </summary>
        ''' <param name="ListOf_InfoArea"></param>
        ''' <returns></returns>
        Function InsertToModel(ByVal ListOf_InfoArea As List(Of sInfo_AreaFloor)) As Integer
            Dim functionreturnvalue As Integer = -1
            For Each infoArea As sInfo_AreaFloor In ListOf_InfoArea
                callresult = csimodel.AreaObj.AddByCoord(infoArea.numberofpoints, infoArea.X, infoArea.Y, infoArea.Z, infoArea.Name, infoArea.Section, "", "Global")
                callresult = csimodel.AreaObj.GetGUID(infoArea.Name, infoArea.GUID)

            Next

            Return functionreturnvalue

        End Function
        ''' <summary>
        ''' Unlike the floor overloads, the wall overloads do not read the GUID back after adding.
        ''' </summary>
        Function InsertToModel(ByVal infoArea As sInfo_AreaWalls) As Integer
            Dim functionreturnvalue As Integer = -1
            callresult = csimodel.AreaObj.AddByCoord(infoArea.numberofpoints, infoArea.X, infoArea.Y, infoArea.Z, infoArea.Name, infoArea.section, "", "Global")

            Return functionreturnvalue
        End Function
        Function InsertToModel(ByVal ListOf_infoArea As List(Of sInfo_AreaWalls)) As Integer
            Dim functionreturnvalue As Integer = -1
            For Each infoArea As sInfo_AreaWalls In ListOf_infoArea
                callresult = csimodel.AreaObj.AddByCoord(infoArea.numberofpoints, infoArea.X, infoArea.Y, infoArea.Z, infoArea.Name, infoArea.section, "", "Global")
            Next

            Return functionreturnvalue

        End Function

#End Region
#Region ""
        ''' <summary>
        ''' sInfo_RebarColumn is a structure passed ByVal, so the section type and material read
        ''' into info only update this local copy and never reach the caller.
        ''' </summary>
        Function SetRebarColumn_Rectangular(ByVal info As sInfo_RebarColumn) As Integer
            callresult = csimodel.PropFrame.GetTypeOAPI(info.Name, info.framePropType)
            callresult = csimodel.PropFrame.GetMaterial(info.Name, info.matnameframe)
            Dim symType As Integer = -1
            ' symType receives the material symmetry type, which nothing here uses afterwards.
            callresult = csimodel.PropMaterial.GetTypeOAPI(info.matnameframe, info.matTypeFrame, symType)
            ' The checks use values just read from the model, replacing whatever the caller placed
            ' in framePropType and matTypeFrame. For example, a rectangular concrete section with
            ' Pattern = 2 goes to the Else branch and returns -1.
            If eFramePropType.Rectangular = info.framePropType And 1 = info.Pattern And eMatType.Concrete = info.matTypeFrame Then
                ' If SetRebarColumn throws, the exception is discarded and the method returns the
                ' status of the material-type query instead.
                Try
                    callresult = csimodel.PropFrame.SetRebarColumn(info.Name, info.MatPropLong, info.MatPropConfine, info.Pattern, info.ConfineType, info.Cover, info.NumberCBars, info.NumberR3Bars, info.NumberR2Bars, info.RebarSize, info.TieSize, info.TieSpacingLongit, info.Number2DirTieBars, info.Number3DirTieBars, info.ToBeDesigned)
                Catch ex As Exception

                End Try
            Else
                ' -1 signals that the section did not qualify and the model was not changed.
                callresult = -1
            End If
            Return callresult
        End Function
        ''' <summary>
        ''' Same query sequence as the rectangular version, but it requires a circular section and
        ''' Pattern 2.
        ''' </summary>
        Function SetRebarColumn_Circular(ByVal info As sInfo_RebarColumn) As Integer
            callresult = csimodel.PropFrame.GetTypeOAPI(info.Name, info.framePropType)
            callresult = csimodel.PropFrame.GetMaterial(info.Name, info.matnameframe)
            Dim symType As Integer = -1
            callresult = csimodel.PropMaterial.GetTypeOAPI(info.matnameframe, info.matTypeFrame, symType)
            If eFramePropType.Circle = info.framePropType And 2 = info.Pattern And eMatType.Concrete = info.matTypeFrame Then
                Try
                    callresult = csimodel.PropFrame.SetRebarColumn(info.Name, info.MatPropLong, info.MatPropConfine, info.Pattern, info.ConfineType, info.Cover, info.NumberCBars, info.NumberR3Bars, info.NumberR2Bars, info.RebarSize, info.TieSize, info.TieSpacingLongit, info.Number2DirTieBars, info.Number3DirTieBars, info.ToBeDesigned)

                Catch ex As Exception

                End Try
            Else
                callresult = -1
            End If
            Return callresult
        End Function

        ''' <summary>
        ''' The section must already exist in the model, because its property type, material and
        ''' rebar type are all read from it before anything is written.
        ''' </summary>
        Function SetRebarBeam(ByVal info As sInfo_RebarBeam) As Integer
            callresult = csimodel.PropFrame.GetTypeOAPI(info.Name, info.framePropType)
            callresult = csimodel.PropFrame.GetMaterial(info.Name, info.matnameframe)
            Dim symType As Integer = -1
            callresult = csimodel.PropMaterial.GetTypeOAPI(info.matnameframe, info.matTypeFrame, symType)
            callresult = csimodel.PropFrame.GetTypeRebar(info.Name, info.TypeRebar)
            ' Proceeds only when the section is rectangular, GetTypeRebar reported 2 and the
            ' material is concrete. In every other case the function returns -1 and the model is
            ' left unchanged.
            If eFramePropType.Rectangular = info.framePropType And 2 = info.TypeRebar And eMatType.Concrete = info.matTypeFrame Then
                Try

                    ' Arguments follow the API order, with top cover before bottom cover and then
                    ' corner areas from top-left to bottom-right. This differs from the order of
                    ' the structure's fields.
                    callresult = csimodel.PropFrame.SetRebarBeam(info.Name, info.MatPropLong, info.MatPropConfine, info.CoverTop, info.CoverBot, info.TopLeftArea, info.TopRightArea, info.BotLeftArea, info.BotRightArea)

                Catch ex As Exception

                End Try
            Else
                callresult = -1
            End If
            Return callresult

        End Function

        ''' <summary>
        ''' Carries column rebar data in both directions. The last three Longit fields are filled
        ''' only by GetRebarColumn_01 and are not sent by the setters.
        ''' </summary>
        Public Structure sInfo_RebarColumn
            Property Name As String
            Property MatPropLong As String
            Property MatPropConfine As String
            Property Pattern As Integer
            Property ConfineType As Integer
            Property Cover As Double
            Property NumberCBars As Integer
            Property NumberR3Bars As Integer
            Property NumberR2Bars As Integer
            Property RebarSize As String
            Property TieSize As String
            Property TieSpacingLongit As Double
            Property Number2DirTieBars As Integer
            Property Number3DirTieBars As Integer
            Property ToBeDesigned As Boolean
            Property LongitCornerRebarSize As String
            Property LongitRebarArea As Double
            Property LongitCornerRebarArea As Double
            Property framePropType As ETABSv17.eFramePropType
            Property matTypeFrame As ETABSv17.eMatType

            Property matnameframe As String
        End Structure
        ''' <summary>
        ''' CoverBot is declared before CoverTop, but SetRebarBeam passes them top first, so values
        ''' must be assigned by name.
        ''' </summary>
        Public Structure sInfo_RebarBeam
            Property Name As String
            Property MatPropLong As String
            Property MatPropConfine As String
            Property CoverBot As Double
            Property CoverTop As Double
            Property TopLeftArea As Double
            Property TopRightArea As Double
            Property BotLeftArea As Double
            Property BotRightArea As Double
            Property framePropType As ETABSv17.eFramePropType
            Property matTypeFrame As ETABSv17.eMatType
            Property matnameframe As String
            Property TypeRebar As Integer
        End Structure

        ''' <summary>
        ''' Builds a fresh structure holding only the section name and lets the API fill the rebar
        ''' fields through ByRef arguments.
        ''' </summary>
        Function GetRebarColumn_01(ByVal sectionname As String) As sInfo_RebarColumn
            Dim info As New sInfo_RebarColumn
            info.Name = sectionname
            ' framePropType, matTypeFrame and matnameframe are left at their defaults. If the call
            ' fails, the returned structure holds defaults, and only callresult shows the failure.
            callresult = csimodel.PropFrame.GetRebarColumn_1(info.Name, info.MatPropLong, info.MatPropConfine, info.Pattern, info.ConfineType, info.Cover, info.NumberCBars, info.NumberR3Bars, info.NumberR2Bars, info.RebarSize, info.TieSize, info.TieSpacingLongit, info.Number2DirTieBars, info.Number3DirTieBars, info.ToBeDesigned, info.LongitCornerRebarSize, info.LongitRebarArea, info.LongitCornerRebarArea)
            Return info

        End Function
#End Region

    End Class

End Namespace

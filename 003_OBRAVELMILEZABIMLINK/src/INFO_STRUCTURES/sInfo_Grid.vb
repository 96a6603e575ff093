' Holds one ETABS grid system and the story data needed to rebuild it as a Tekla grid.
' Get_Info_Story and Get_Info_GridBase read from an open ETABS model and return new structures.
' The caller must store those results in infoStories and infoGridBase before calling To_TeklaGrid,
' because that method reads only those two properties plus Name. GetGridSysCartesian is a separate
' read that returns a new sInfo_Grid with the flat fields filled. Because the type is a structure,
' none of these readers change the instance they are called on.
Option Strict Off
Imports Tekla.Structures
Imports Tekla.Structures.Catalogs
Imports Tekla.Structures.CatalogsInternal
Imports Tekla.Structures.Datatype
Imports Tekla.Structures.Dialog
Imports Tekla.Structures.Drawing
Imports Tekla.Structures.Geometry3d
Imports Tekla.Structures.Model
Imports Tekla.Structures.Plugins
Imports Tekla.Structures.TransformationPlanes
Imports System.Windows.Forms

Namespace INFO_STRUCTURES

    Public Structure sInfo_Grid


        ''' <summary>
        ''' Name is the key used for every ETABS lookup below, and it is also copied to the Tekla
        ''' grid name.
        ''' </summary>
        Public Property Name As String
        Public Property Xo As Double
        Public Property Yo As Double
        Public Property RZ As Double
        Public Property StoryRangeIsDefault As Boolean
        Public Property TopStory As String
        Public Property BottomStory As String
        Public Property BubbleSize As Double
        Public Property GridColor As Integer
        Public Property NumXLines As Integer
        ''' <summary>
        ''' ETABS sizes and fills the X, Y and general line arrays, and NumXLines, NumYLines and
        ''' NumGenLines give their lengths.
        ''' </summary>
        Public Property GridLineIDX As String()
        Public Property OrdinateX As Double()
        Public Property VisibleX As Boolean()
        Public Property BubbleLocX As String()
        Public Property NumYLines As Integer
        Public Property GridLineIDY As String()
        Public Property OrdinateY As Double()
        Public Property VisibleY As Boolean()
        Public Property BubbleLocY As String()
        Public Property NumGenLines As Integer
        Public Property GridLineIDGen As String()
        ''' <summary>
        ''' Each general line runs from (GenOrdX1, GenOrdY1) to (GenOrdX2, GenOrdY2), with one entry
        ''' per line.
        ''' </summary>
        Public Property GenOrdX1 As Double()
        Public Property GenOrdY1 As Double()
        Public Property GenOrdX2 As Double()
        Public Property GenOrdY2 As Double()
        Public Property VisibleGen As Boolean()
        Public Property BubbleLocGen As String()
        Public Property GridSysType As String
        'nota per la griglia in ETABS, solamente X e Y possono essere definite, mentre non le coordinate Z

        Public Function GetGridSysCartesian(csimodel As ETABSv17.cSapModel) As sInfo_Grid
            GetGridSysCartesian = New sInfo_Grid
            Dim ret As Integer = -1
            ' Name is passed in from Me.Name as the lookup key, so the returned copy is labelled
            ' with the same grid.
            GetGridSysCartesian.Name = Me.Name

            ' VB writes each property passed ByRef back after the call, so every output argument
            ' ends up in the returned copy rather than in Me.
            ret = csimodel.GridSys.
            GetGridSysCartesian(Name, GetGridSysCartesian.Xo, GetGridSysCartesian.Yo,
            GetGridSysCartesian.RZ, GetGridSysCartesian.StoryRangeIsDefault,
            GetGridSysCartesian.TopStory, GetGridSysCartesian.BottomStory, GetGridSysCartesian.BubbleSize, GetGridSysCartesian.GridColor,
            GetGridSysCartesian.NumXLines, GetGridSysCartesian.GridLineIDX, GetGridSysCartesian.OrdinateX,
            GetGridSysCartesian.VisibleX, GetGridSysCartesian.BubbleLocX, GetGridSysCartesian.NumYLines, GetGridSysCartesian.GridLineIDY, GetGridSysCartesian.OrdinateY,
            GetGridSysCartesian.VisibleY, GetGridSysCartesian.BubbleLocY, GetGridSysCartesian.NumGenLines,
            GetGridSysCartesian.GridLineIDGen, GetGridSysCartesian.GenOrdX1,
            GetGridSysCartesian.GenOrdY1, GetGridSysCartesian.GenOrdX2,
            GetGridSysCartesian.GenOrdY2, GetGridSysCartesian.VisibleGen, GetGridSysCartesian.BubbleLocGen)
        End Function

        ''' <summary>
        ''' definizione delle proprietà di Tekla
        ''' </summary>
        Public Property TeklaGrid As Tekla.Structures.Model.Grid

        ''' <summary>
        ''' definizione la griglia di tekla, per poter essere utilizzata in altre funzioni all'interno di tekla
        ''' </summary>
        ''' <returns></returns>
        Public Function To_TeklaGrid() As Tekla.Structures.Model.Grid
            'dichiaro la griglia
            To_TeklaGrid = New Tekla.Structures.Model.Grid
            ' Origin scales Xo and Yo by 10 and fixes Z at 0, so Xo = 2.5 and Yo = -4 give (25,
            ' -40, 0); the Z levels come from the stories, while the X and Y labels and
            ' coordinates come from infoGridBase.
            With To_TeklaGrid
                'assegno il nome
                .Name = Name
                'assegno la posizione
                .Origin = New Tekla.Structures.Geometry3d.Point(infoGridBase.Xo * 10,
                                                                infoGridBase.Yo * 10,
                                                                0)
                'assegno le label tagg
                .LabelZ = infoStories.ToTekla_Z_Labels
                .LabelY = infoGridBase.ToTekla_Y_Labels
                .LabelX = infoGridBase.ToTekla_X_Labels
                'assegno le coordinate
                .CoordinateX = infoGridBase.ToTekla_X_coord
                .CoordinateY = infoGridBase.ToTekla_Y_coord
                ' Story elevations are also scaled by 10, so the Z ordinates and the origin share
                ' one scale.
                .CoordinateZ = infoStories.ToTekla_Z_Ordinate

            End With
        End Function

        ''' <summary>
        ''' These two are filled only by assigning the results of Get_Info_Story and
        ''' Get_Info_GridBase, and To_TeklaGrid reads them as stored.
        ''' </summary>
        Public Property infoStories As sInfo_Story
        Public Property infoGridBase As sInfo_GridBase

        ''' <summary>
        ''' Reads every story of the model through GetStories_2; it does not use Name, so the same
        ''' stories apply to any grid.
        ''' </summary>
        Public Function Get_Info_Story(csimodel As ETABSv17.cSapModel) As sInfo_Story
            Dim ret As Integer = -1
            Get_Info_Story = New sInfo_Story
            ret = csimodel.Story.
                    GetStories_2(Get_Info_Story.BaseElevation,
                    Get_Info_Story.NumberStories, Get_Info_Story.StoryNames,
                    Get_Info_Story.StoryElevations, Get_Info_Story.StoryHeights,
                    Get_Info_Story.IsMasterStory, Get_Info_Story.SimilarToStory,
                    Get_Info_Story.SpliceAbove, Get_Info_Story.SpliceHeight,
                    Get_Info_Story.color)

        End Function

        Public Function Get_Info_GridBase(csimodel As ETABSv17.cSapModel) As sInfo_GridBase
            Get_Info_GridBase = New sInfo_GridBase
            Dim ret As Integer = -1
            ' Name must be set first because it is the ByRef lookup key passed as the first
            ' argument of GetGridSys_2.
            Get_Info_GridBase.Name = Name
            ret = csimodel.GridSys.
GetGridSys_2(Get_Info_GridBase.Name, Get_Info_GridBase.Xo, Get_Info_GridBase.Yo,
Get_Info_GridBase.RZ, Get_Info_GridBase.GridSysType,
Get_Info_GridBase.NumXLines, Get_Info_GridBase.NumYLines,
Get_Info_GridBase.GridLineIDX, Get_Info_GridBase.GridLineIDY,
Get_Info_GridBase.OrdinateX, Get_Info_GridBase.OrdinateY,
Get_Info_GridBase.VisibleX, Get_Info_GridBase.VisibleY,
Get_Info_GridBase.BubbleLocX, Get_Info_GridBase.BubbleLocY)
        End Function
    End Structure

End Namespace

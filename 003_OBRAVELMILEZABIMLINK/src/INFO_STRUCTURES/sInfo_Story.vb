' Holds the story table read from ETABS and turns the story names and elevations into the
' space-separated strings a Tekla grid uses for its Z labels and Z coordinates.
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

    Public Structure sInfo_Story

        Public Property BaseElevation As Double
        Public Property NumberStories As Integer
        Public Property StoryNames As String()
        Public Property StoryElevations As Double()
        Public Property StoryHeights As Double()
        Public Property IsMasterStory As Boolean()
        Public Property SimilarToStory As String()
        Public Property SpliceAbove As Boolean()
        Public Property SpliceHeight As Double()
        Public Property color As Integer()
        ''' <summary>
        ''' Each name is appended after a space, so the result starts with a space: the names Base
        ''' and L1 give " Base L1".
        ''' </summary>
        Public Function ToTekla_Z_Labels() As String
            ToTekla_Z_Labels = String.Empty
            For Each item In StoryNames
                ToTekla_Z_Labels = String.Format("{0} {1}", ToTekla_Z_Labels, item)
            Next
        End Function

        ''' <summary>
        ''' Elevations are multiplied by 10 before they are joined, so 0 and 3.5 give " 0 35".
        ''' </summary>
        Public Function ToTekla_Z_Ordinate() As String
            ToTekla_Z_Ordinate = String.Empty
            For Each item In StoryElevations
                ToTekla_Z_Ordinate = String.Format("{0} {1}", ToTekla_Z_Ordinate, item * 10)
            Next
        End Function


    End Structure

End Namespace

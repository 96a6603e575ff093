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
Imports System.ComponentModel
Imports System.Windows.Forms

Imports ETABSv17.eRebarLoc
Imports ETABSv17.eRebarShape
Imports ETABSv17.eWallPropType
Imports ETABSv17.eShellType
Imports ETABSv17.eShellType_OAPI
Imports ETABSv17.eSlabType
Imports SAP2000v1.eRebarLoc
Imports System

Namespace INFO_STRUCTURES
    ''' <summary>
    ''' Value type: the ETABS getters write back into properties passed ByRef, so pass fields of a
    ''' local variable; a copy read through another property receives the values and is then
    ''' discarded.
    ''' </summary>
    Public Structure sInfo_AreaSection
        'Parameters of all 
        'Structure used only for ETBS method getAreaSection_1
        'methods getAreaSection_1(xxx_SLAB - xxx_WALL - xxx_DECK as selection filter, SestPropFromETABS Info_Shell_Set)
        '       - xxx_SLAB --> ret = SapModel.PropArea.GetSlab(name, Info_Shell_Set.wallprop, Info_Shell_Set.thickness,
        '                            Info_Shell_Set.bending, Info_Shell_Set.matprop, Info_Shell_Set.color,
        '                            Info_Shell_Set.Notes, Info_Shell_Set.GUID)
        'shell type --> slab
        'parameters:
        '         - name datatype is String
        '         - matprop datatype is String
        '         - thickness datatype is Double
        '         - color datatype is Int32
        '         - Notes datatype is String
        '         - GUID datatype is String
        '         - wallprop datatype is eWallPropType Value
        '         - Slabtype datatype is eSlabType
        '                    constants:
        '                          eSlabType_OAPI_DECK = 2
        '                          eSlabType_OAPI_FILLED = 3
        '                          eSlabType_OAPI_ISJUSTASLAB = 0
        '                          eSlabType_OAPI_RIBBED = 1
        '                          eSlabType_OAPI_SLABDIA = 4
        '                          eSlabType_OAPI_WAFFLE = 5
        '
        '       - xxx_WALL --> ret = SapModel.PropArea.GetWall(name, Info_Shell_Set.matprop, Info_Shell_Set.thickness,
        '                            Info_Shell_Set.matAng, Info_Shell_Set.color, Info_Shell_Set.Notes,
        '                            Info_Shell_Set.GUID)
        'shell type --> wall
        'parameters:
        '         - name datatype is String
        '         - matprop datatype is String
        '         - thickness datatype is Double
        '         - color datatype is Int32
        '         - Notes datatype is String
        '         - GUID datatype is String
        '         - matAng datatype is Double
        '
        '       - xxx_DECK --> ret = SapModel.PropArea.GetDeck(name, Info_Shell_Set.wallprop, Info_Shell_Set.thickness,
        '                            Info_Shell_Set.bending, Info_Shell_Set.matprop, Info_Shell_Set.color,
        '                            Info_Shell_Set.Notes, Info_Shell_Set.GUID, Info_Shell_Set.eshelltype,
        '                            Info_Shell_Set.shelltype)
        'shell type --> deck
        'parameters:
        '         - name datatype is String
        '         - matprop datatype is String
        '         - totalThickness datatype is Double
        '         - deckThickness datatype is Double
        '         - color datatype is Int32
        '         - Notes datatype is String
        '         - GUID datatype is String
        '         - shellType datatype is eShellType_OAPI
        '               constants:
        '                     eShellType_OAPI_Layered = 3
        '                     eShellType_OAPI_Membrane = 2
        '                     eShellType_OAPI_ShellThick = 1
        '                     eShellType_OAPI_ShellThin = 0
        '         - shellOption datatype is eShellDeckType
        '            constants:
        '            eShellDeckType_OAPI_Filled = 1
        '            eShellDeckType_OAPI_ShellOnly = 0
        Public Property name As String
        ''' <summary>
        ''' The Material property passes this through unchanged, so Tekla receives exactly the
        ''' analysis material name.
        ''' </summary>
        Public Property matprop As String
        Public Property thickness As Double
        Public Property color As Integer
        Public Property Notes As String
        Public Property GUID As String
        Public Property wallprop As ETABSv17.eWallPropType
        ''' <summary>
        ''' slabtype decides which of Info_Ribbed and Info_Waffle carries data, as their notes say;
        ''' nothing in this structure enforces it.
        ''' </summary>
        Public Property slabtype As ETABSv17.eSlabType
        Public Property eshelltype As ETABSv17.eShellType
        'slab
        Public Property matAng As Double
        Public Property bending As Double

        'Deck and shell
        Public Property shelltype As Integer


        'Slab
        ''' <summary>
        ''' if the Slabtype = eSlabType_OAPI_ISJUSTASLAB the structure will be null
        ''' if the Slabtype = eSlabType_OAPI_RIBBED it will have all the data for the ribbed slab info
        ''' </summary>
        Public Property Info_Ribbed As sInfo_Slab_Ribbed


        ''' <summary>
        ''' if the Slabtype = eSlabType_OAPI_ISJUSTASLAB the structure will be null
        ''' if the Slabtype = eSlabType_OAPI_WAFFLE it will have all the data for the waffle slab info
        ''' </summary>
        Public Property Info_Waffle As sInfo_Slab_Waffle

        'Wall

        Public ReadOnly Property Material As Tekla.Structures.Model.Material
            Get
                ' A new Material is built on every read, so changes made to the returned object
                ' are not kept; set matprop instead.
                Material = New Tekla.Structures.Model.Material
                Material.MaterialString = Me.matprop
            End Get
        End Property


    End Structure

End Namespace

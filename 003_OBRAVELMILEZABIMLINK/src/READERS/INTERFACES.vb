' Two interfaces set the contract for turning Tekla model and catalog objects into the program's
' info structures. One converts a single object per call, and the other takes whole lists. Only
' GET_LISTOF_WALLS_HELIX runs the other way, from info structures back to model beams.
Imports OBRAVEL.MILEZA.BIMLINK.READERS
Imports OBRAVEL.MILEZA.BIMLINK.INFO_STRUCTURES
Imports TS = Tekla.Structures
Imports M = Tekla.Structures.Model
Imports C = Tekla.Structures.Catalogs

Namespace READERS

    ''' <summary>
    ''' Columns, beams, walls and helix steps all arrive as M.Beam, so the caller must pick the
    ''' method that fits what the beam stands for.
    ''' </summary>
    Friend Interface TEKLA_CONVERSORS_BASE

        Function GET_MAT_CONCR(ByVal info As C.MaterialItem) As sInfo_MatProps
        Function GET_MAT_STEEL(ByVal info As C.MaterialItem) As sInfo_MatProps
        Function GET_MAT_REBAR(ByVal info As C.MaterialItem) As sInfo_MatProps

        ''' <summary>
        ''' Reinforcement groups come back as sInfo_AreaFloor, the same type that slabs produce.
        ''' </summary>
        Function GET_RBA_GROUP(ByVal info As M.Reinforcement) As sInfo_AreaFloor
        Function GET_OBJ_COLS(ByVal info As M.Beam) As sInfo_FrameBase
        Function GET_OBJ_BEAM(ByVal info As M.Beam) As sInfo_FrameBase

        Function GET_OBJ_WALL(ByVal info As M.Beam) As sInfo_AreaWalls

        Function GET_OBJ_SLAB(ByVal info As M.ContourPlate) As sInfo_AreaFloor

        Function GET_OBJ_HELIX_STEP(ByVal info As M.Beam) As sInfo_AreaWalls

        Function GET_OBJ_HELIX_SLAB(ByVal info As M.ContourPlate) As sInfo_AreaFloor

        ''' <summary>
        ''' Each polybeam expands into a list of frame entries, and the wall variant also returns
        ''' sInfo_FrameBase rather than sInfo_AreaWalls.
        ''' </summary>
        Function GET_POLY_BEAMS(ByVal info As M.PolyBeam) As List(Of sInfo_FrameBase)

        Function GET_POLY_WALLS(ByVal info As M.PolyBeam) As List(Of sInfo_FrameBase)

    End Interface

    ''' <summary>
    ''' Every method here takes or returns lists rather than one object.
    ''' </summary>
    Friend Interface TEKLA_MULTIPLE_BYLIST

        Function GET_LISTOF_MATS_CONCR(ByVal listofinfos As List(Of C.MaterialItem)) As List(Of sInfo_MatProps)
        Function GET_LISTOF_MATS_STEEL(ByVal listofinfos As List(Of C.MaterialItem)) As List(Of sInfo_MatProps)
        Function GET_LISTOF_MATS_REBAR(ByVal listofinfos As List(Of C.MaterialItem)) As List(Of sInfo_MatProps)

        Function GET_LISTOF_FRAME_COLS(ByVal listofinfo As List(Of M.Beam)) As List(Of sInfo_FrameBase)
        Function GET_LISTOF_HELIX_WALL(ByVal listofinfo As List(Of M.Beam)) As List(Of sInfo_AreaWalls)
        Function GET_LISTOF_WALLS_HELIX(ByVal listofinfo As List(Of sInfo_AreaWalls)) As List(Of M.Beam)
        ''' <summary>
        ''' This method takes a single polybeam rather than a list, unlike its neighbours.
        ''' </summary>
        Function GET_LISTOF_POLYBEAMS(ByVal polyBeam As M.PolyBeam) As List(Of sInfo_FrameBase)
        Function GET_LISTOF_FLOORS(ByVal floors As List(Of M.ContourPlate)) As List(Of sInfo_AreaFloor)

    End Interface

End Namespace

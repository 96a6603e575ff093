' Pushes frame, floor and wall records into an ETABS model through its FrameObj and AreaObj
' interfaces, each overload returning the API's integer status code, where 0 means success.
' Coordinates are given in the Global system, and the user-name argument is left empty.
Imports OBRAVEL.MILEZA.Geometry
Imports OBRAVEL.MILEZA.BIMLINK.INFO_STRUCTURES
Imports OBRAVEL.MILEZA.BIMLINK.ETABS.ENUMERATIONS
Namespace CONVERTERS
Public NotInheritable Class CLASS_MILEZA_TO_ETABS
    Public Shared Function InsertToModel(csimodel As ETABSv17.cSapModel, infoFrame As sInfo_FrameBase) As Integer
        Dim _out = -1
        Dim cFrameobj = csimodel.FrameObj
        ' The frame runs from P1_ to P2_ and uses infoFrame.Section as its property name.
        _out = cFrameobj.AddByCoord(infoFrame.P1_.X, infoFrame.P1_.Y, infoFrame.P1_.Z, infoFrame.P2_.X, infoFrame.P2_.Y, infoFrame.P2_.Z, infoFrame.Name, infoFrame.Section, "", "Global")
        Return _out
    End Function
    Public Shared Function InsertToModel(csimodel As ETABSv17.cSapModel, infoArea As sInfo_AreaFloor) As Integer
        Dim _out = -1
        Dim retOut_ As Integer = -1
        Dim caeraobj = csimodel.AreaObj
        retOut_ = caeraobj.AddByCoord(infoArea.numberofpoints, infoArea.X, infoArea.Y, infoArea.Z, infoArea.Name, infoArea.Section, "", "Global")
        ' Floors also ask ETABS for the GUID of the new area, written into infoArea.GUID.
        _out = csimodel.AreaObj.GetGUID(infoArea.Name, infoArea.GUID)
        ' If the add succeeded, the GUID lookup's code is returned, otherwise the add's code. For
        ' example, add 0 and lookup 1 returns 1.
        If retOut_ = 0 Then retOut_ = _out
        Return retOut_
    End Function
    Public Shared Function InsertToModel(csimodel As ETABSv17.cSapModel, infoArea As sInfo_AreaWalls) As Integer
        Dim _out = -1
        Dim caeraobj = csimodel.AreaObj
        _out = caeraobj.AddByCoord(infoArea.numberofpoints, infoArea.X, infoArea.Y, infoArea.Z, infoArea.Name, infoArea.section, "", "Global")
        Return _out
    End Function
End Class
End Namespace

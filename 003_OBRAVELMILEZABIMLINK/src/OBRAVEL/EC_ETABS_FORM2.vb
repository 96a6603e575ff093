Imports OBRAVEL.MILEZA.BIMLINK
Imports System.Math
Imports Tekla.Structures.Model
Imports Tekla.Structures
Imports OBRAVEL.MILEZA.BIMLINK.READERS
Imports OBRAVEL.MILEZA.BIMLINK.LINKS
Imports OBRAVEL.MILEZA.BIMLINK.INFO
Imports OBRAVEL.MILEZA.BIMLINK.WRITERS
Imports OBRAVEL.MILEZA.BIMLINK.TOOLS
Imports System.Runtime.InteropServices
Imports OBRAVEL.MILEZA.BIMLINK.INFO_STRUCTURES
Imports OBRAVEL.MILEZA.BIMLINK.COMPARERS

Namespace Global.OBRAVEL
Public Class EC_ETABS_FORM2

    'VARIABLES TEKA
    Dim myTeklaModel As Model
    Dim myTeklaModelName As String
    'VARIABLES ETABS
    Dim AttachToInstance As Boolean = True
    Dim myEtabsModel As ETABSv17.cSapModel
    Dim myETABSObject As ETABSv17.cOAPI = Nothing 'SIEMPRE SE DEBE inicilizar como NOTHING DE LO CONTRARIO DA ERRORES
    Dim myETABSReader As cRead_ETABSV17
    'VARIABLES SAP2000 V22
    Dim mysap2000Model As SAP2000v1.cSapModel
    Dim mySap2000Object As SAP2000v1.cOAPI
    'methods

    Private Sub BT_LINK_TEKLA_Click(sender As Object, e As EventArgs) Handles BT_LINK_TEKLA.Click

        Dim color_action As Color = Color.GreenYellow 'LUEGO VALIDO CON EL RETURN DEL METODO

        color_action = CLASS_MILEZA_LINKS_X.tryToLinkTo_TEKLA(myTeklaModel, myTeklaModelName) 'ADEMAS  ASING A LA VARIABLE MODELO_TEKLA EL VALOR CORRESPONDIENTE
        ' tryToLinkTo_TEKLA fills myTeklaModel and myTeklaModelName through its arguments. The
        ' returned color is shown only when the model reports a live connection.
        If myTeklaModel.GetConnectionStatus = False Then
            MessageBox.Show("no hay conexion al modelo")
            Exit Sub
        Else
            CType(sender, Button).BackColor = color_action
            Label1.BackColor = color_action
        End If
    End Sub

    ''' <summary>
    ''' Unlinking only drops the reference. IsNothing is always true right after it, so the button
    ''' and Label1 always turn red.
    ''' </summary>
    Private Sub BT_unLINK_TEKLA_Click(sender As Object, e As EventArgs) Handles BT_unLINK_TEKLA.Click
        Dim color_action As Color = Color.Red
        myTeklaModel = Nothing

        If IsNothing(myTeklaModel) Then

            CType(sender, Button).BackColor = color_action
            Label1.BackColor = color_action
        End If

    End Sub

    ''' <summary>
    ''' Closing drops the Tekla and ETABS references only; the SAP2000 variables are left as they
    ''' are.
    ''' </summary>
    Private Sub EC_ETABS_FORM2_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        myTeklaModel = Nothing
        myTeklaModelName = Nothing
        myEtabsModel = Nothing
        myETABSObject = Nothing
        myETABSReader = Nothing

    End Sub

    Private Sub EC_ETABS_FORM2_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Links.Add(6, 4, ...) starts after the six characters of "Click " and spans four, so only
        ' the word "here" is clickable.
        LinkLabel1.Text = "Click here to get more info."
        ' Adds link to second word in LinkLabel1 text
        LinkLabel1.Links.Add(6, 4, "https://mileza.example/")

    End Sub

    ''' <summary>
    ''' Every export reads from myETABSReader, which exists only after this link succeeds. The
    ''' dictionaries must be filled before any export button is used.
    ''' </summary>
    Private Sub BT_LINK_MILEZA_ETABS_Click(sender As Object, e As EventArgs) Handles BT_LINK_TO_ETABS.Click

        Dim color_action As Color = Color.Red
        'la manera mas sencilla que encontre para cargar todas las variable de ZENLELIX, la primra CIERTA O FALSA si se crea una nueva instancia, la segunda PUEDE SER UN OBJETO VACIO..LO CARGA EL METODO
        'la tercera de nuevo UNA VARIABLE VACIA QUE VA A RECBIR LO QUE SE CREO EN EL METODO ADEMAS DEL POSOBTRO RETURN TRUE O FALSE DEL ENLACE
        color_action = CLASS_MILEZA_LINKS_X.tryToLinkTo_ZENLELIX_ETABS(AttachToInstance, myETABSObject, myEtabsModel)

        '...SI EL COLOR ES IGUAL AL QUE VALIDA COMO CORRECTOS, ENIONCES CARGO TODO COLOR_ACTION

        If color_action = Color.GreenYellow Then
            'CARGO READER
            myETABSReader = New cRead_ETABSV17(myEtabsModel)
            myETABSReader.fill_dictionaries_of_materials()
            myETABSReader.fill_dictionaries_of_frames()
            myETABSReader.fill_dictionaries_of_Shells()
            myETABSReader.fill_dictionaries_of_modelPoints()
            myETABSReader.fill_dictionaries_of_modelFrames()
            myETABSReader.fill_dictionaries_of_model_floors_and_walls()

            'pinto el boton
            CType(sender, Button).BackColor = color_action
        Else

            Exit Sub
        End If
    End Sub

    Private Sub bt_link_sap2000_Click(sender As Object, e As EventArgs) Handles bt_link_sap2000.Click

        Dim color_action As Color = Color.Red
        'la manera mas sencilla que encontre para cargar todas las variable de ZENLELIX, la primra CIERTA O FALSA si se crea una nueva instancia, la segunda PUEDE SER UN OBJETO VACIO..LO CARGA EL METODO
        'la tercera de nuevo UNA VARIABLE VACIA QUE VA A RECBIR LO QUE SE CREO EN EL METODO ADEMAS DEL POSOBTRO RETURN TRUE O FALSE DEL ENLACE
        color_action = CLASS_MILEZA_LINKS_X.tryToLinkTo_ZENLELIX_SAP2000(True, mySap2000Object, mysap2000Model)

        '...SI EL COLOR ES IGUAL AL QUE VALIDA COMO CORRECTOS, ENIONCES CARGO TODO COLOR_ACTION

        If color_action = Color.GreenYellow Then
            CType(sender, Button).BackColor = color_action
        Else

            Exit Sub
        End If
    End Sub

    Private Sub bt_export_walls_to_tekla_Click(sender As Object, e As EventArgs) Handles Button9.Click
        draw_muros2()

    End Sub

    Private Sub bt_ETABS_TO_TEKLA_FLOORS_Click(sender As Object, e As EventArgs) Handles bt_draw_slab_etabs_to_tekla.Click
        draw_floors()

    End Sub

    Private Sub bt_ETABS_TO_TEKLA_COLS_Click(sender As Object, e As EventArgs) Handles bt_export_2_tekla.Click
        draw_columns2()


    End Sub

    Private Sub bt_ETABS_TO_TEKLA_BEAMS_Click(sender As Object, e As EventArgs) Handles bt_export_beam_to_tekla.Click
        draw_beams2()

    End Sub

    Sub draw_floors()
        Dim level As Integer = -1

        Dim myinfoFloor As New List(Of sInfo_AreaFloor)

        Dim floor_set As New sDB_Areas

        floor_set = New sDB_Areas

        ' The sDB_Areas from the selector supplies the element names. Those names select the floor
        ' infos from the reader dictionaries.
        floor_set = myETABSReader.Get_SDB_Model_Floors_From_Selector()

        myinfoFloor = New List(Of sInfo_AreaFloor)

        myinfoFloor = myETABSReader.Get_ListfOf_Model_AreaFloors_From_dicc(floor_set.elementsname)

        Dim MyTklist_Floors As New List(Of ContourPlate)

        MyTklist_Floors = cWrite_Tekla2019.Get_ListOf_Floors_From_InfoAreaFloor(myinfoFloor)


        ' Each ContourPlate from the writer is inserted first, then tagged with its origin, then
        ' modified.
        For Each floor As ContourPlate In MyTklist_Floors

            floor.Insert()
            ' The origin ID is read from Finish here, before Finish is overwritten below. Moving
            ' the Finish assignment above this line would store the tag text instead of the origin
            ' ID.
            floor.SetUserProperty("ID_GUID_ETABS", floor.Finish)
            ' The Identifier GUID is only assigned by Insert, so this tag must come after Insert.
            floor.SetUserProperty("ID_GUID_TEKLA", floor.Identifier.GUID.ToString)
            floor.SetUserProperty("ID_ZENLELIX", "ETABSV17")
            floor.SetUserProperty("ID_ZENLELIX_3D", "STRUCT-PARTNER")
            floor.SetUserProperty("ID_SOFT", "MILEZA-BIM-LINK")
            floor.SetUserProperty("ID_DVLPR", "JUAN PEREZ")

            floor.Finish = "MILEZA-BIM-LINK"
            ' Modify is needed because Finish changed after Insert. Without it the new Finish
            ' never reaches the model.
            floor.Modify()
            ' Changes are committed once per part, so parts placed before a failing one stay in
            ' the model.
            myTeklaModel.CommitChanges()
        Next
    End Sub


    Sub draw_muros2()
        Dim level As Integer = -1

        Dim myinfoWalls As New List(Of sInfo_AreaWalls)

        Dim Walls_set As New sDB_Areas

        Walls_set = New sDB_Areas

        Walls_set = myETABSReader.Get_SDB_Model__Walls_From_Selector()

        myinfoWalls = New List(Of sInfo_AreaWalls)

        myinfoWalls = myETABSReader.Get_ListfOf_Model_AreaWalls_From_dicc(Walls_set.elementsname)

        Dim MyTklist_Columns As New List(Of Beam)

        MyTklist_Columns = cWrite_Tekla2019.Get_ListOf_Walls_From_InfoAreaWall(myinfoWalls)


        For Each wall As Beam In MyTklist_Columns

            wall.Insert()
            ' Same order as for floors: Finish holds the origin ID until it is copied into the
            ' property, and only then is it replaced.
            wall.SetUserProperty("ID_GUID_ETABS", wall.Finish)
            wall.SetUserProperty("ID_GUID_TEKLA", wall.Identifier.GUID.ToString)
            wall.SetUserProperty("ID_ZENLELIX", "ETABSV17")
            wall.SetUserProperty("ID_ZENLELIX_3D", "STRUCT-PARTNER")
            wall.SetUserProperty("ID_SOFT", "MILEZA-BIM-LINK")
            wall.SetUserProperty("ID_DVLPR", "JUAN PEREZ")

            wall.Finish = "MILEZA-BIM-LINK"
            wall.Modify()
            myTeklaModel.CommitChanges()
        Next
    End Sub

    Sub draw_columns2()
        Dim level As Integer = -1

        'Get selection in ETABS


        Dim myinfoFrames As New List(Of sInfo_FrameBase)

        Dim col_set As New sDB_Frames

        col_set = New sDB_Frames

        ' The sDB_Frames from the selector supplies the element names that pick the frame infos
        ' for the columns.
        col_set = myETABSReader.Get_SDB_Model_Colmns_From_Selector()

        myinfoFrames = New List(Of sInfo_FrameBase)


        myinfoFrames = myETABSReader.Get_ListOf_Model_Frames_FROM_DICC(col_set.elementsname)



        Dim MyTklist_Columns As New List(Of Beam)

        MyTklist_Columns = cWrite_Tekla2019.Get_ListOf_Column_From_LofInfoFrames(myinfoFrames)

        For Each Colum As Beam In MyTklist_Columns

            Colum.Insert()

            ' Finish must be read into the property before it is set to the tag text below.
            Colum.SetUserProperty("ID_GUID_ETABS", Colum.Finish)
            Colum.SetUserProperty("ID_GUID_TEKLA", Colum.Identifier.GUID.ToString)
            Colum.SetUserProperty("ID_ZENLELIX", "ETABSV17")
            Colum.SetUserProperty("ID_ZENLELIX_3D", "STRUCT-PARTNER")
            Colum.SetUserProperty("ID_SOFT", "MILEZA-BIM-LINK")
            Colum.SetUserProperty("ID_DVLPR", "JUAN PEREZ")

            Colum.Finish = "MILEZA-BIM-LINK"
            Colum.Modify()


            myTeklaModel.CommitChanges()
        Next
    End Sub

    Sub draw_beams2()
        Dim level As Integer = -1


        'Get selection in ETABS
        '  DISPONIBLE PARA BEAMS Y para BRACES
        '  DIC<String, sInfo_FrameBase>
        Dim myinfoFrames As New List(Of sInfo_FrameBase)

        Dim col_set As New sDB_Frames

        col_set = New sDB_Frames

        'cambiando METODO...a GET COLS O  GET BRACES OBTENGO SDB PARA BEAMS O BRACES
        col_set = myETABSReader.Get_SDB_Model__Beams_From_Selector()

        'limpio lista
        myinfoFrames = New List(Of sInfo_FrameBase)
        myinfoFrames = myETABSReader.Get_ListOf_Model_Frames_FROM_DICC(col_set.elementsname) 'SON LOS NOMBRES DE LOS ELEMENTOS.

        Dim MyTklist_Beams As New List(Of Beam)

        MyTklist_Beams = cWrite_Tekla2019.Get_ListOf_Beams_From_LofInfoFrames(myinfoFrames)

        For Each Beam As Beam In MyTklist_Beams

            Beam.Insert()

            ' Finish is read before it is overwritten, as for columns and walls.
            Beam.SetUserProperty("ID_GUID_ETABS", Beam.Finish)
            Beam.SetUserProperty("ID_GUID_TEKLA", Beam.Identifier.GUID.ToString)
            Beam.SetUserProperty("ID_ZENLELIX", "ETABSV17")
            Beam.SetUserProperty("ID_ZENLELIX_3D", "STRUCT-PARTNER")
            Beam.SetUserProperty("ID_SOFT", "MILEZA-BIM-LINK")
            Beam.SetUserProperty("ID_DVLPR", "JUAN PEREZ")

            Beam.Finish = "MILEZA-BIM-LINK"
            Beam.Modify()

            myTeklaModel.CommitChanges()
        Next
    End Sub



    ''' <summary>
    ''' Materials are all inserted first and then committed once, unlike the parts, which are
    ''' committed one by one.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles BT_EXPORT_MATERIALS.Click
        'Creo una lista con materiales de tipo steel y concrete de etabs
        Dim myinfoMaterials As New List(Of sInfo_MatProps)

        ''Get selection in ETABS
        myinfoMaterials = myETABSReader.Get_ListOf_Materials_ConcreteSteel() ''PARAMETRO SINTAX

        'DECLARO LA CLASE DEL WRITER
        Dim write As New cWrite_Tekla2019

        Dim MyTklist_Materials As New List(Of Tekla.Structures.Catalogs.MaterialItem)
        MyTklist_Materials = write.Get_ListOf_MaterialItems_General(myinfoMaterials)

        For Each MyMat As Tekla.Structures.Catalogs.MaterialItem In MyTklist_Materials
            ''HAGO EL COMMIT CON INSERT O CON MODIFY
            MyMat.Insert()
        Next
        myTeklaModel.CommitChanges()
        write = Nothing

    End Sub

    Private Sub BT_EXPORT_GRID_Click(sender As Object, e As EventArgs) Handles BT_EXPORT_GRID.Click
        ' The grid is read directly from myEtabsModel, so it needs a live ETABS link but not the
        ' reader.
        If IsNothing(myEtabsModel) Then
            MessageBox.Show("No existe enlace al modelo")
            Exit Sub
        End If
        ' An empty grid name ends the export without a message.
        If String.IsNullOrEmpty(TB_GRIDNAME_TOEXPORT.Text) Then
            Exit Sub
        End If

        Dim MyInfoGrid As New sInfo_Grid

        'seteo nombre
        MyInfoGrid.Name = TB_GRIDNAME_TOEXPORT.Text

        'COMPLETO GRILLAS DE GRIDNAME_TOEXPORT
        ' COMPLETO INFO INFOSTORIES
        '  COMPLETO INFO INFOGRIDBASES
        MyInfoGrid.infoGridBase = MyInfoGrid.Get_Info_GridBase(myEtabsModel)
        ' Grid bases and stories must both be filled before To_TeklaGrid builds the grid.
        MyInfoGrid.infoStories = MyInfoGrid.Get_Info_Story(myEtabsModel)


        MyInfoGrid.TeklaGrid = MyInfoGrid.To_TeklaGrid
        'COMPLETO INFO TEKLA GRID

        Dim MyModelTeklaGrid As New Tekla.Structures.Model.Grid

        'debeing crear objetos de TEKLA
        MyModelTeklaGrid = MyInfoGrid.TeklaGrid
        ' The grid is inserted and committed in one step, with no origin tags.
        MyModelTeklaGrid.Insert()
        myTeklaModel.CommitChanges()
        MyModelTeklaGrid = Nothing

    End Sub

    Private Sub BT_EXPORT_BRACES_TO_TEKLA_Click(sender As Object, e As EventArgs) Handles BT_EXPORT_BRACES_TO_TEKLA.Click

        draw_brace2()
    End Sub

    Sub draw_brace2()

        'Get selection in ETABS
        '  DISPONIBLE PARA BEAMS Y para BRACES
        '  DIC<String, sInfo_FrameBase>
        Dim myinfoFrames As New List(Of sInfo_FrameBase)

        Dim brace_set As New sDB_Frames

        'BS_SELECTED POR BS_NAME DEL MODELO POR SELECTOR.

        brace_set = myETABSReader.Get_SDB_Model_Braces_From_Selector()

        myinfoFrames = New List(Of sInfo_FrameBase)
        myinfoFrames = myETABSReader.Get_ListOf_Model_Frames_FROM_DICC(brace_set.elementsname) 'SON LOS NOMBRES DE LOS ELEMENTOS.

        Dim MyTklist_braces As New List(Of Beam)

        MyTklist_braces = cWrite_Tekla2019.Get_ListOf_Braces_From_LofInfoFrames(myinfoFrames)

        ' Braces are only inserted and committed. They get no origin properties and keep the
        ' Finish the writer gave them.
        For Each Braces As Beam In MyTklist_braces

            Braces.Insert()

            myTeklaModel.CommitChanges()
        Next
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

    End Sub

    Private Sub Label9_Click(sender As Object, e As EventArgs) Handles Label9.Click

    End Sub
End Class
End Namespace

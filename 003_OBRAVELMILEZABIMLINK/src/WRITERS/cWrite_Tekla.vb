' Converts material records into Tekla catalog material items. The constructor fills a type-name
' map once per instance, and Get_ListOf_MaterialItems_General looks up each record's material type
' in that map while copying its name and density. Derived writers supply model access through
' GetModel.
Imports Tekla.Structures
Imports Tekla.Structures.Model

Namespace WRITERS
   ''' <summary>
   ''' Exporta elementos de mileza a modelos tekla
   ''' </summary>
   Public MustInherit Class cWrite_Tekla

      ''' <summary>
      ''' Maps the text form of a source material type to a Tekla catalog type. It is filled only in
      ''' the constructor and read by Get_ListOf_MaterialItems_General, so every material type
      ''' reaching that method needs a key here.
      ''' </summary>
      Protected dic_Materials_Type As SortedDictionary(Of String, Tekla.Structures.Catalogs.MaterialItem.MaterialItemTypeEnum)

      Sub New()
         ' SortedDictionary.Add throws on a duplicate key, so each name below can appear only
         ' once.
         dic_Materials_Type = New SortedDictionary(Of String, Tekla.Structures.Catalogs.MaterialItem.MaterialItemTypeEnum)
         'STEEL, CONCRETE, TIMBER, MASONRY, TENDON, REBAR, NODESIGN, COLDFORMED, ALUMINUM
         dic_Materials_Type.Add("Concrete", Catalogs.MaterialItem.MaterialItemTypeEnum.CONCRETE)
         dic_Materials_Type.Add("Steel", Catalogs.MaterialItem.MaterialItemTypeEnum.STEEL)
         dic_Materials_Type.Add("Timber", Catalogs.MaterialItem.MaterialItemTypeEnum.TIMBER)
         dic_Materials_Type.Add("Masonry", Catalogs.MaterialItem.MaterialItemTypeEnum.MASONRY)
         ' Several names can share one Tekla type: Tendon and Rebar both give REBAR, and NoDesign
         ' and ColdFormed both give STEELCOLDFORMED.
         dic_Materials_Type.Add("Tendon", Catalogs.MaterialItem.MaterialItemTypeEnum.REBAR)
         dic_Materials_Type.Add("Rebar", Catalogs.MaterialItem.MaterialItemTypeEnum.REBAR)
         dic_Materials_Type.Add("NoDesign", Catalogs.MaterialItem.MaterialItemTypeEnum.STEELCOLDFORMED)
         dic_Materials_Type.Add("ColdFormed", Catalogs.MaterialItem.MaterialItemTypeEnum.STEELCOLDFORMED)
         dic_Materials_Type.Add("Aluminum", Catalogs.MaterialItem.MaterialItemTypeEnum.Aluminum)

      End Sub

        ''' <summary>
        ''' Obtiene la lista de materiales a cargar en Tekla
        ''' </summary>
        ''' <returns>lista de materiales de ETABS</returns>
        Public Function Get_ListOf_MaterialItems_General(list_info As List(Of INFO_STRUCTURES.sInfo_MatProps)) As List(Of Catalogs.MaterialItem)
        Dim mylist_material_items As New List(Of Catalogs.MaterialItem)
        Dim MyMaterial As Catalogs.MaterialItem
        ' Any exception, such as a type text with no key, stops the loop without reaching the
        ' caller, and the items built before it are still returned.
        Try
            Dim myMatInfo As INFO_STRUCTURES.sInfo_MatProps
            For Each myMatInfo In list_info
                Dim temp_mat As New Catalogs.MaterialItem
                temp_mat.MaterialName = myMatInfo.Name
                temp_mat.AliasName1 = ""
                temp_mat.AliasName2 = ""
                temp_mat.AliasName3 = ""
                MyMaterial = temp_mat
                ' The key is mattype.ToString, so it must match a map key exactly, case included.
                MyMaterial.Type = dic_Materials_Type.Item(myMatInfo.mattype.ToString)
                ' Profile density and plate density both take the same GetDEnsity value.
                MyMaterial.ProfileDensity = myMatInfo.GetDEnsity()
                MyMaterial.PlateDensity = myMatInfo.GetDEnsity()
                mylist_material_items.Add(MyMaterial)
            Next
        Catch ex As Exception

        End Try
        Return mylist_material_items
    End Function


      ''' <summary>
      ''' Construye y retorna el modelo de tekla de mileza
      ''' </summary>
      ''' <returns></returns>
      Public MustOverride Function GetModel() As Tekla.Structures.Model.Model


   End Class

End Namespace

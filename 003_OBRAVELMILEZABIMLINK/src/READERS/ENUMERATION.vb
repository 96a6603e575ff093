' Two enums give material kinds integer codes, one for reading and one for writing. Their member
' names match, but Steel and Concrete swap values, so an integer taken from one enum must not be
' cast straight to the other.
Namespace READERS

    Public Enum eMatType
        Steel = 1          'Material::MATERIAL_TYPE::STEEL
        Concrete = 2       'Material::MATERIAL_TYPE::CONCRETE
        NoDesign = 3       'Material::MATERIAL_TYPE::NODESIGN
        Aluminum = 4       'Material::MATERIAL_TYPE::ALUMINUM
        ColdFormed = 5     'Material::MATERIAL_TYPE::COLDFORMED
        Rebar = 6          'Material::MATERIAL_TYPE::REBAR
        Tendon = 7         'Material::MATERIAL_TYPE::TENDON
        Masonry = 8        'Material::MATERIAL_TYPE::MASONRY
    End Enum


End Namespace

Namespace WRITERS

    ''' <summary>
    ''' Codes 3 to 8 match eMatType, and only 1 and 2 differ, so convert between the two enums by
    ''' member name.
    ''' </summary>
    Public Enum eMatTypeString
        Concrete = 1     'Material::MATERIAL_TYPE::CONCRETE
        Steel = 2        'Material::MATERIAL_TYPE::STEEL
        NoDesign = 3     'Material::MATERIAL_TYPE::NODESIGN
        Aluminum = 4     'Material::MATERIAL_TYPE::ALUMINUM
        ColdFormed = 5   'Material::MATERIAL_TYPE::COLDFORMED
        Rebar = 6        'Material::MATERIAL_TYPE::REBAR
        Tendon = 7       'Material::MATERIAL_TYPE::TENDON
        Masonry = 8      'Material::MATERIAL_TYPE::MASONRY
    End Enum

End Namespace

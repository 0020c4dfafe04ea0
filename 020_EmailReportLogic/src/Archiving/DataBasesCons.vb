' Lists two database choices, SelbeNor and SelbeNorArchive, as enum values.
Namespace Archiving
    Public Enum DataBasesCons
        SelbeNor
        SelbeNorArchive
    End Enum
End Namespace

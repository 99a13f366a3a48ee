' Names the two directions a sort can take, ascending and descending.
Namespace DataHelper

    Public Enum EnumSortingDirection
        ASC
        DESC
    End Enum
End Namespace

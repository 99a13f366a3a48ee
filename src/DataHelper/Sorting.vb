' Pairs a field name with a sort direction and exposes the direction as its enum member name.
Namespace DataHelper
    Public Class Sorting
        Public Property FieldName As String
        Public Property SortingDirection As EnumSortingDirection
        Public ReadOnly Property SortingDirection_Code As String
            Get
                ' Gives ASC or DESC; a value outside the enum yields Nothing.
                Return [Enum].GetName(GetType(EnumSortingDirection), Me.SortingDirection)
            End Get
        End Property
        Public Sub New(FieldName As String, SortingDirection As EnumSortingDirection)
            Me.FieldName = FieldName
            Me.SortingDirection = SortingDirection
        End Sub
    End Class
End Namespace

' Computes paging figures from a page size, a one-based current page and a total item count, all
' set by the caller. Every derived property is recalculated on each read, so changing TotalItems
' or CurrentIndexPage updates them at once. TotalPages also caps the visible page range.
Namespace DataHelper
    Public Class Pagination
        Public Property ItemsPerPage As Integer
        Public ReadOnly Property FirstIndexItemOfPage As Integer
            Get
                ' One-based range start: page 3 at 10 per page gives 30 - 10 + 1 = 21.
                Return CurrentIndexPage * ItemsPerPage - ItemsPerPage + 1
            End Get
        End Property
        Public ReadOnly Property LastIndexItemOfPage As Integer
            Get
                ' Not capped by TotalItems, so page 3 of 27 items at 10 per page still reports 30.
                Return CurrentIndexPage * ItemsPerPage
            End Get
        End Property
        Public Property TotalItems As Integer
        Public Property CurrentIndexPage As Integer
        Public ReadOnly Property TotalPages As Integer
            Get
                ' ItemsPerPage must be nonzero, or the Mod below or the CInt conversion throws;
                ' the parameterless constructor leaves it at zero.
                Dim TotalPages_ As Double = TotalItems / ItemsPerPage

                If TotalPages_ > 0 Then
                    If TotalItems Mod ItemsPerPage > 0 Then
                        ' Truncate drops the fraction; CInt would round, so 27 items would give
                        ' 2.7 + 1 = 4 pages.
                        TotalPages_ = Math.Truncate(TotalPages_ + 1)
                    End If
                End If

                Return CInt(TotalPages_)
            End Get
        End Property
        Public Property NumberPreviewPagesVisible As Integer = 3
        Public Property NumberNextPagesVisible As Integer = 3
        Public ReadOnly Property IndexFirstPreviewPage As Integer
            Get
                Dim IndexFirstPreviewPage_ As Integer = (CurrentIndexPage - NumberPreviewPagesVisible)
                ' Clamps to page 1: page 2 with 3 preview pages gives -1, returned as 1.
                If IndexFirstPreviewPage_ <= 0 Then
                    Return 1
                Else
                    Return IndexFirstPreviewPage_
                End If
            End Get
        End Property
        Public ReadOnly Property IndexLastNextPage As Integer
            Get
                Dim IndexLastNextPage_ As Integer = 1
                ' With no pages the range ends at 1; otherwise page 5 plus 3 next pages, with 6
                ' pages in total, gives 8, capped to 6.
                If TotalPages <> 0 Then
                    IndexLastNextPage_ = (CurrentIndexPage + NumberNextPagesVisible)
                    If IndexLastNextPage_ > TotalPages Then
                        IndexLastNextPage_ = TotalPages
                    End If
                End If

                Return IndexLastNextPage_
            End Get
        End Property
        Public Sub New()

        End Sub
        Public Sub New(ItemsPerPage As Integer, CurrentIndexPage As Integer)
            Me.ItemsPerPage = ItemsPerPage
            Me.CurrentIndexPage = CurrentIndexPage
        End Sub
    End Class
End Namespace

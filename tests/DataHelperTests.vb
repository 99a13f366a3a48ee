Public Class DataHelperTests
    <Fact>
    Sub PageInTheMiddleOfAList()
        Dim paging As New DataHelper.Pagination(10, 5) With {.TotalItems = 95}
        Assert.Equal({41, 50, 10, 2, 8}, {paging.FirstIndexItemOfPage, paging.LastIndexItemOfPage, paging.TotalPages, paging.IndexFirstPreviewPage, paging.IndexLastNextPage})
    End Sub

    <Fact>
    Sub PageLinksAreClampedToTheList()
        Assert.Equal(1, New DataHelper.Pagination(10, 2) With {.TotalItems = 95}.IndexFirstPreviewPage)
        Assert.Equal(10, New DataHelper.Pagination(10, 9) With {.TotalItems = 95}.IndexLastNextPage)
        Assert.Equal(1, New DataHelper.Pagination(10, 1).IndexLastNextPage)
    End Sub

    <Fact>
    Sub PageCountRoundsUpOnlyARemainder()
        Assert.Equal(3, New DataHelper.Pagination(10, 1) With {.TotalItems = 25}.TotalPages)
        Assert.Equal(2, New DataHelper.Pagination(10, 1) With {.TotalItems = 20}.TotalPages)
    End Sub

    <Fact>
    Sub SortingCodeIsTheDirectionsName()
        Assert.Equal("ASC", New DataHelper.Sorting("Name", DataHelper.EnumSortingDirection.ASC).SortingDirection_Code)
        Assert.Equal("DESC", New DataHelper.Sorting("Name", DataHelper.EnumSortingDirection.DESC).SortingDirection_Code)
    End Sub
End Class

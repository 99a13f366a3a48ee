Module Program
    Sub Main()
        Dim items = Enumerable.Range(1, 23).Select(Function(i) "Item " & i).ToList()
        Dim paging As New Pagination(5, 2) With {.TotalItems = items.Count}
        Console.WriteLine($"Page {paging.CurrentIndexPage} of {paging.TotalPages}, links {paging.IndexFirstPreviewPage} to {paging.IndexLastNextPage}:")
        Console.WriteLine(String.Join(", ", items.Skip(paging.FirstIndexItemOfPage - 1).Take(paging.ItemsPerPage)))
        Dim order As New Sorting("Name", EnumSortingDirection.DESC)
        Console.WriteLine($"ORDER BY {order.FieldName} {order.SortingDirection_Code}")
        Console.WriteLine($"MD5 of ""PelneVia"": {GetMd5Hash("PelneVia")}")
    End Sub
End Module

Public Class LogResponseTests
    Private Class Response
        Inherits LogHelper.LogResponse
    End Class

    <Fact>
    Sub EachResponseStartsWithItsOwnResponseInfo()
        Dim first As Interfaces.IResultResponseInfo = New Response(), second As Interfaces.IResultResponseInfo = New Response()
        Assert.IsType(Of LogHelper.ResponseInfo)(first.ResponseInfo)
        Assert.NotSame(first.ResponseInfo, second.ResponseInfo)
    End Sub
End Class

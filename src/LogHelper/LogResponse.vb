' Base for result types carrying response information. The protected constructor fills
' ResponseInfo with a new ResponseInfo before any derived constructor body runs.
Namespace LogHelper
    Public MustInherit Class LogResponse
        Implements PelneVia.Interfaces.IResultResponseInfo

        Public Property ResponseInfo As PelneVia.Interfaces.IResponseInfo Implements PelneVia.Interfaces.IResultResponseInfo.ResponseInfo
        Protected Sub New()
            MyBase.New()
            ResponseInfo = New PelneVia.LogHelper.ResponseInfo
        End Sub
    End Class
End Namespace

' Rebuilds the current page's absolute URL from the request's scheme, host and raw URL, returning
' an empty string if any step throws.
Imports System.Web.UI

Namespace WebHelper
    Public Class WebHelper
        Public Shared Function GetURLPage(ByRef page As Page) As String
            Try
                ' Url.Host carries no port, so a non-default port is absent from the result.
                Return String.Format("{0}://{1}{2}", page.Request.Url.Scheme, page.Request.Url.Host, page.ResolveUrl(page.Request.RawUrl))
            Catch ex As Exception
                Return String.Empty
            End Try


        End Function
    End Class
End Namespace

Namespace LogHelper
    Public Class ResponseInfo
        Implements PelneVia.Interfaces.IResponseInfo
    End Class
End Namespace

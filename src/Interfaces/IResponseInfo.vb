Namespace Interfaces
    Public Interface IResponseInfo
    End Interface
End Namespace

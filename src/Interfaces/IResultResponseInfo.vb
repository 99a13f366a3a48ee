' Requires implementers to expose response information through the IResponseInfo interface type.
Namespace Interfaces
    Public Interface IResultResponseInfo
        Property ResponseInfo As PelneVia.Interfaces.IResponseInfo
    End Interface
End Namespace

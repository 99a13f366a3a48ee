' Requires implementers to expose a concrete LogHelper ResponseInfo object.
Namespace Interfaces
    Public Interface IResponseInfoGeneric
        Property ResponseInfo As PelneVia.LogHelper.ResponseInfo
    End Interface
End Namespace

Namespace UAUApi.Models
    ''' <summary>
    ''' Common base of request models; it adds no members of its own.
    ''' </summary>
    Public Class BaseRequest
    End Class
End Namespace

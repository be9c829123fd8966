' Plain request and response classes for a lookup keyed by five string codes that returns three
' string fields. Neither class has any logic or validation, so empty or Nothing values pass
' through unchanged.
Namespace UAUApi.Models.Pessoas

    Public Class ConsultarConvenioAtivoPorChaveRequest
        Public Property CodEmpresa As String
        Public Property CodBanco As String
        Public Property CodAgencia As String
        Public Property CodConta As String
        Public Property TipoConta As String
    End Class

    Public Class ConsultarConvenioAtivoPorChaveResponse
        Public Property NumConvenio As String
        Public Property TipoConvenio As String
        Public Property ConfAutomatica As String
    End Class
End Namespace

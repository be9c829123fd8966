' Identifies a convenio by company, bank, agency, account and account type, all passed as strings.
Namespace UAUApi.Models.Financeiro
    Public Class ConsultarConvenioAtivoPorChaveRequest
        Public Property CodEmpresa As String
        Public Property CodBanco As String
        Public Property CodAgencia As String
        Public Property CodConta As String
        Public Property TipoConta As String
    End Class

End Namespace

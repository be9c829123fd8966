' Pairs a request keyed by a person code, passed as a string, with a response listing bank, agency
' and account, all strings.
Namespace UAUApi.Models.Financeiro
    Public Class ConsultarBancoPessoaRequest
        Public Property codPessoa As String
    End Class

    Public Class ConsultarBancoPessoaResponse

        Public Property NumBanco As String

        Public Property NomeBanco As String

        Public Property NumAgencia As String

        Public Property NomeAgencia As String

        Public Property NumConta As String

        Public Property TipoConta As String

    End Class
End Namespace

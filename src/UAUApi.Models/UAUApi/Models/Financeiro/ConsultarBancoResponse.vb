' Returns a bank's number and name with one agency and account, every field a string.
Namespace UAUApi.Models.Financeiro
    Public Class ConsultarBancoResponse
        Public Property NumBanco As String

        Public Property NomeBanco As String

        Public Property NumAgencia As String

        Public Property NomeAgencia As String

        Public Property NumConta As String

        Public Property TipoConta As String
    End Class
End Namespace

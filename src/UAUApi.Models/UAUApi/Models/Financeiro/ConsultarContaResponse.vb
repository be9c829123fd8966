' Holds agency and account fields as strings, without ConsultarBancoResponse's bank number or
' name.
Namespace UAUApi.Models.Financeiro
    Public Class ConsultarContaResponse

        Public Property NumAgencia As String

        Public Property NomeAgencia As String

        Public Property NumConta As String

        Public Property TipoConta As String

    End Class
End Namespace

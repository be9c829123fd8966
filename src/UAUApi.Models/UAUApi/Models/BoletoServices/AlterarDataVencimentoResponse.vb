' Plain property bag for a boleto's data, with no logic or validation. Dates are Date values, the
' amount is a Double, codBanco and seuNumero are numeric, and the remaining codes and text fields
' are strings.
Namespace UAUApi.Models.BoletoServices

    Public Class AlterarDataVencimentoResponse

        Public Property dataEmissao As Date
        Public Property valorDocumento As Double
        Public Property codBanco As Integer
        Public Property seuNumero As Long
        Public Property dataVencimento As Date
        Public Property localPgto As String
        Public Property linhaDigitavel As String
        Public Property dataGeracao As Date
        Public Property agCodCedente As String
        Public Property nossoNumero As String
        Public Property instrucao As String
        Public Property carteira As String
        Public Property campoLivre As String


    End Class

End Namespace

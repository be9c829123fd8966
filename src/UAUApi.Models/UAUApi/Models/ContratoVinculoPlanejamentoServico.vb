' Four-property record with no logic; contrato_servico is an Integer, while the person and object
' fields are strings.
Namespace UAUApi.Models
    Public Class ContratoVinculoPlanejamentoServico
        Public Property contrato_servico As Integer

        Public Property codigo_pessoa As String

        Public Property nome_pessoa As String

        Public Property objeto_contrato As String
    End Class
End Namespace

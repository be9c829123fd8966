' Holds eight Integer counts, one per property. Any count left unset reads as 0 rather than
' Nothing, because Integer is a value type.
Namespace UAUApi.Models.Dashboard
Public Class QntProcessoAprovacaoResponse
    Public Property dvq_count() As Integer
    Public Property medicao_count() As Integer
    Public Property cotacao_count() As Integer
    Public Property contrato_count() As Integer
    Public Property pagamento_count() As Integer
    Public Property planejamento_count() As Integer
    Public Property config_cotacao_count() As Integer
    Public Property pedidos_de_compras_count() As Integer
End Class
End Namespace

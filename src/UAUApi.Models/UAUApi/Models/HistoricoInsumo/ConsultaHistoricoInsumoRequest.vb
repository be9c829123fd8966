' Gathers company, obra, supplier, insumo and period filters for a history query, plus two flags
' choosing separation by supplier or by obra.
Namespace UAUApi.Models.HistoricoInsumo
    Public Class ConsultaHistoricoInsumoRequest
        Public Property codigo_empresa As Integer
        Public Property codigo_obra As String
        Public Property codigo_fornecedor As Integer
        Public Property codigo_insumo As String
        Public Property periodo_relatorio As Integer
        Public Property sepor_fornecedor As Boolean
        Public Property sepor_obra As Boolean

    End Class
End Namespace

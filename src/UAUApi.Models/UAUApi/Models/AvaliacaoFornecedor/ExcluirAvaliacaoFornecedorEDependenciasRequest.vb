' Three integer keys, company, supplier and numaval_for, that pick out one supplier evaluation.
Namespace UAUApi.Models.AvaliacaoFornecedor
Public Class ExcluirAvaliacaoFornecedorEDependenciasRequest
    Public Property cod_empresa As Integer
    Public Property cod_fornecedor As Integer
    Public Property numaval_for As Integer
End Class
End Namespace

' Carries supplier, company and origin codes, all as strings, for a query.
Namespace UAUApi.Models.AvaliacaoFornecedor
Public Class ConsultarAvalFornecedorPorOrigemRequest
    Public Property cod_fornecedor As String
    Public Property cod_empresa As String
    Public Property origem As String
End Class
End Namespace

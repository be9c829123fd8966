Namespace UAUApi.Models.CaixaObra
''' <summary>
''' Wraps a single Integer CodigoFornecedor, which reads 0 until set.
''' </summary>
Public Class SolicitacoesFornecedorRequest
    Public Property CodigoFornecedor As Integer
End Class
End Namespace

Namespace UAUApi.Models.CaixaObra
''' <summary>
''' Identifies one entry by four codes; only CodObra is a String, and the other three are Integers
''' that read 0 until set.
''' </summary>
Public Class SolicitacaoFornecedorRequest
    Public Property CodigoFornecedor As Integer
    Public Property CodEmpresa As Integer
    Public Property CodObra As String
    Public Property CodSolicitacao As Integer
End Class
End Namespace

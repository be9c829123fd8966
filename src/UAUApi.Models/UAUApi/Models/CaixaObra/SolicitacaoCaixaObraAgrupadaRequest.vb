Namespace UAUApi.Models.CaixaObra
''' <summary>
''' Combines the Strings EmpObra, fornecedor and usuarioAprovacao with one DtVencimento Date, which
''' reads 1/1/0001 if unset.
''' </summary>
Public Class SolicitacaoCaixaObraAgrupadaRequest
    Public Property EmpObra As String
    Public Property fornecedor As String
    Public Property DtVencimento As Date
    Public Property usuarioAprovacao As String
End Class
End Namespace

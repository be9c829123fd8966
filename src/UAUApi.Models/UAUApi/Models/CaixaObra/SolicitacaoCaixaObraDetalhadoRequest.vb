Namespace UAUApi.Models.CaixaObra
''' <summary>
''' Keeps Empresa as an Integer apart from the Obra string, whereas
''' SolicitacaoCaixaObraAgrupadaRequest packs both into a single EmpObra string.
''' </summary>
Public Class SolicitacaoCaixaObraDetalhadoRequest
    Public Property Empresa As Integer
    Public Property Obra As String
    Public Property Fornecedor As String
    Public Property DtVencimento As Date
End Class
End Namespace

' Groups quotation item rows with an attachment count.
Namespace IntegracaoMobileAPI.Cotacao.DTOs
Public Class RetornaDetalhesConfCotacao
    Public Property itens As List(Of ItemCotacaoDTO)
    ''' <summary>
    ''' Assigning Nothing to an Integer sets it to zero.
    ''' </summary>
    Public Property qntAnexos As Integer = Nothing
End Class
End Namespace

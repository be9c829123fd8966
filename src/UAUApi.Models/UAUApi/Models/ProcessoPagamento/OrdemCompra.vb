' Carries one purchase order's header data and its lines, and HistoricoProcesso can point back to
' it. The class has no logic, so numeric fields default to zero, and strings and the item list
' default to Nothing when not filled.
Namespace UAUApi.Models.ProcessoPagamento
    Public Class OrdemCompra
        Public Property NumeroOrdemCompra As Integer
        Public Property CodigoFornecedor As Integer
        Public Property DataGeracao As DateTime
        Public Property Usuario As String
        Public Property ObservacaoPgto As String
        Public Property EnderecoPgto As String
        Public Property ObservacaoEntrega As String
        Public Property EnderecoEntrega As String
        Public Property ContatoEmpresa As String
        Public Property TipoOrdemCompra As Byte
        Public Property CodigoEmpresaPagadora As Integer
        Public Property CodigoEmpresaFatura As Integer
        Public Property Desconto As Double
        Public Property TipoPagamento As Byte
        Public Property TemFrete As Integer
        Public Property TipoEnderecoPgto As Byte
        Public Property TipoEnderecoEntrega As Byte
        Public Property NumeroCotacao As Integer
        Public Property Origem As Byte
        Public Property Observacao As String
        Public Property TransferenciaCusto As Byte
        Public Property Anexos As Byte
        Public Property QtdeCasaDecimais As Byte
        ''' <summary>
        ''' Callers must use the exact name QdtCasaDecimaisPreco here, which differs from
        ''' QtdeCasaDecimaisPreco in DadosParametro.
        ''' </summary>
        Public Property QdtCasaDecimaisPreco As Byte
        Public Property ItensOrdemCompra As List(Of ItensOrdemCompra)
    End Class
End Namespace

' Describes an external payment as seen from an order, with numeric type and origin codes,
' acquirer dates and receipt as strings, response codes and a nested status object; it has no
' behaviour.
Imports Talledex.UAU.Vendas.DTOs.Cartao

Namespace DTOs.Cartao
    Public Class PagamentoExternoPedido

        Public Property Id As Integer
        Public Property Tipo As Integer
        Public Property DataAdquirente As String
        Public Property DataAtualizacao As String
        Public Property Origem As Integer
        Public Property TipoParcelamento As String
        Public Property ComprovanteAdquirente As String
        Public Property CodigoRespostaExecTransac As String
        Public Property CodigoRespostaAdquirente As String
        Public Property PagamentoExternoStatus As PagamentoExternoStatus

    End Class
End Namespace

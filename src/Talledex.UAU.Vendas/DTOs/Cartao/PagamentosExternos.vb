' Records one external card payment with acquirer identifiers, brand, response codes and messages,
' receipt text and dates held as strings, plus a nested status object; it only holds data.
Namespace DTOs.Cartao
    Public Class PagamentosExternos
        Public Property Id As Integer
        Public Property Tipo As Integer
        ''' <summary>
        ''' Origem is a String here, whereas PagamentoExternoPedido types it as Integer.
        ''' </summary>
        Public Property Origem As String
        Public Property NsuTid As String
        Public Property TrnNsu As String
        Public Property Autorizacao As String
        Public Property Adquirente As String
        Public Property Bandeira As String
        Public Property CodigoRespostaAdquirente As String
        Public Property CodigoRespostaExecTransac As String
        Public Property MensagemRespostaAdquirente As String
        Public Property IdConfirmacao As String
        Public Property DataAdquirente As String
        Public Property DataAtualizacao As String
        Public Property RespostaAdquirente As String
        Public Property ComprovanteAdquirente As String
        Public Property TipoParcelamento As String
        Public Property OrderLIO As Object
        Public Property PagamentoExternoStatus As PagamentoExternoStatus
    End Class
End Namespace

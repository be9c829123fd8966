' Data carriers: a connection test result (API address, database, server, success flag) and an
' order update request keyed by CPF/CNPJ, intention and order ids.
Namespace UAUApi.Models.Webhook
    Public Class TestarWebApiResponse
        Public Property EnderecoApi As String
        Public Property NomeBanco As String
        Public Property NomeServidor As String
        Public Property Sucesso As Boolean
    End Class

    Public Class AtualizarPedidoRecRequest

        Public Property CpfCnpj As String
        Public Property IntencaoVendaId As String
        Public Property IntencaoVendaReferencia As String
        ''' <summary>
        ''' Nullable, so a request can leave the numeric order id unset.
        ''' </summary>
        Public Property PedidoId As Integer?
        Public Property PedidoReferencia As String
    End Class

End Namespace

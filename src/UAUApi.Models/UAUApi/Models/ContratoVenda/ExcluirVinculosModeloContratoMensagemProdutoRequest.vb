' Like the pessoa variant, but it uses produto and tipodocumento where that one uses tipocli.
Namespace UAUApi.Models.ContratoVenda

    Public Class ExcluirVinculosModeloContratoMensagemProdutoRequest

        Property empresa As Int16
        Property obra As String
        Property contrato As Integer
        Property produto As Integer
        ''' <summary>
        ''' Byte, so values outside 0 to 255 cannot be held.
        ''' </summary>
        Property tipodocumento As Byte
        Property mensagem As Int16
    End Class

End Namespace

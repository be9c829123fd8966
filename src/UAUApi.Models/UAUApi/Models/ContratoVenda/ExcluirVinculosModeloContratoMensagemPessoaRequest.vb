' Five-field request with no logic; each field starts at its type's default.
Namespace UAUApi.Models.ContratoVenda

    Public Class ExcluirVinculosModeloContratoMensagemPessoaRequest
        Property empresa As Int16
        Property obra As String
        Property contrato As Integer
        ''' <summary>
        ''' Byte, so only values from 0 to 255 fit.
        ''' </summary>
        Property tipocli As Byte
        Property mensagem As Int16

    End Class

End Namespace

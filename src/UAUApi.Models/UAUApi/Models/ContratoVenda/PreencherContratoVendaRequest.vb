' Request that pairs a byte array stream_rtf with empresa, obra, proposal and contract numbers,
' plus two Boolean flags.
Namespace UAUApi.Models.ContratoVenda

    Public Class PreencherContratoVendaRequest
        ''' <summary>
        ''' Array reference that is Nothing until it is assigned.
        ''' </summary>
        Property stream_rtf As Byte()
        Property preencher_documento As Boolean
        Property empresa As Int16
        Property obra As String
        Property num_proposta As Integer
        Property preenche_vazio As Boolean
        Property num_contrato As Integer

    End Class

End Namespace

' Flat record for one installment of a payment process. It carries company and work codes and
' names, process and installment numbers, amounts, supplier, dates, bank data and links to
' quotation, order, contract and measurement. It also holds three status strings, each paired with
' a user field. No logic lives here; values are only moved in and out.
Namespace UAUApi.Models.ProcessoPagamento

    Public Class DVQ

        Public Property codigo_empresa As Integer
        Public Property nome_empresa As String
        Public Property codigo_obra As String
        Public Property nome_obra As String
        Public Property numero_processo As Integer
        Public Property numero_parcela As Integer
        ''' <summary>
        ''' All money values are Double, so sums of them can carry binary rounding error.
        ''' </summary>
        Public Property valor_parcela As Double
        Public Property valpagar As Double
        Public Property fornecedor As String
        ''' <summary>
        ''' status_d, status_v and status_q pair with usuarioStatus_d, usuarioStatus_v and
        ''' usuarioStatus_q below, and all six are serialized here.
        ''' </summary>
        Public Property status_d As String
        Public Property status_v As String
        Public Property status_q As String
        ''' <summary>
        ''' Dates are kept as strings, so their format is whatever the producer writes and nothing
        ''' here parses or checks them.
        ''' </summary>
        Public Property data_vencimento As String
        Public Property data_prorrogacao As String
        Public Property documento_fiscal As String
        Public Property valor_doc_fiscal As Double
        Public Property acrescimo As Double
        Public Property desconto As Double
        Public Property banco As String
        Public Property conta As String
        Public Property tipo_emissao As String
        Public Property numero_cotacao As Integer
        Public Property ordem_compra As Integer
        Public Property contrato As Integer
        Public Property medicao As Integer
        Public Property data_geracao As String
        Public Property observacao As String
        Public Property usuarioStatus_d As String
        Public Property usuarioStatus_q As String
        Public Property usuarioStatus_v As String
        Public Property codigo_departamento As String
        ''' <summary>
        ''' status_processo and tipo_DocProcesso are plain Integers here, while DVQParcelas types
        ''' the same names as StatusParcela and TipoProcesso.
        ''' </summary>
        Public Property status_processo As Integer
        Public Property tipo_DocProcesso As Integer
        Public Property adiantamento_parcela As Integer

    End Class

End Namespace

' Holds one record as typed properties (Integer, Double and String) with no behaviour of its own.
' Unlike the String-only DTOs here, numeric fields keep their type, so conversion happens wherever
' the object is filled or read. The three status fields each pair with a matching usuarioStatus
' field.
Namespace IntegracaoMobileAPI.ProcessoPagamento.DTOs
    ''' <summary>
    ''' Carries no ComVisible attribute, so it follows the assembly's default COM visibility.
    ''' </summary>
    Public Class DVQ

        ''' <summary>
        ''' An Integer left unset reads as 0, which cannot be told apart from a real zero.
        ''' </summary>
        Public Property codigo_empresa As Integer
        Public Property nome_empresa As String
        Public Property codigo_obra As String
        Public Property nome_obra As String
        Public Property numero_processo As Integer
        Public Property numero_parcela As Integer
        ''' <summary>
        ''' Double amounts are binary floating point, so 0.1 + 0.2 does not equal 0.3 exactly;
        ''' compare with a tolerance.
        ''' </summary>
        Public Property valor_parcela As Double
        Public Property valpagar As Double
        Public Property fornecedor As String
        Public Property status_d As String
        Public Property status_v As String
        Public Property status_q As String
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
        Public Property status_processo As Integer
        Public Property tipo_DocProcesso As Integer
        Public Property adiantamento_parcela As Integer
    End Class
End Namespace

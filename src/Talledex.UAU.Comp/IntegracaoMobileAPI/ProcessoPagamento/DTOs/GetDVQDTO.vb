' Plain data-transfer classes with no behaviour of their own; every member is an auto-implemented
' property. The shapes nest: DVQPorObraPaginada holds a list of DVQPorObra, and each of those
' holds a list of DVQParcelas. The remaining classes are flat records for approvals and process
' items.
Namespace IntegracaoMobileAPI.ProcessoPagamento.DTOs
    ''' <summary>
    ''' Flat record with company, obra and process fields; each status_d, status_q and status_v
    ''' field pairs with the usuarioStatus field of the same suffix.
    ''' </summary>
    Public Class DVQParcelas
        Public Property numero_processo As Integer
        Public Property numero_parcela As Integer
        Public Property codigo_empresa As Integer
        Public Property nome_empresa As String
        Public Property codigo_obra As String
        Public Property nome_obra As String
        Public Property valor_total As Double
        Public Property status_d As String
        Public Property status_q As String
        Public Property status_v As String
        Public Property usuarioStatus_d As String
        Public Property usuarioStatus_q As String
        Public Property usuarioStatus_v As String
        Public Property codigo_departamento As String
        Public Property status_processo As Integer
        Public Property tipo_DocProcesso As Integer
        Public Property adiantamento_parcela As Integer
        Public Property valor_parcela As Double
        Public Property NomeFornecedor As String
        ''' <summary>
        ''' Dates here are typed as Date, while DVQUsuarioAprovacao carries its approval date as a
        ''' String, so callers handle the two differently.
        ''' </summary>
        Public Property DtPagParc_Proc As Date
        Public Property data_vencimento As Date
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
        Public Property data_geracao As Date
        Public Property observacao As String
    End Class

    ''' <summary>
    ''' quant_parcelas and valor_total are stored apart from the parcelas list, and nothing here
    ''' keeps them in step with it. The list has no initializer, so it stays Nothing until assigned.
    ''' </summary>
    Public Class DVQPorObra
        Public Property codigo_empresa As Integer
        Public Property nome_empresa As String
        Public Property codigo_obra As String
        Public Property nome_obra As String
        Public Property quant_parcelas As Integer
        Public Property valor_total As Double
        Public Property parcelas As List(Of DVQParcelas)
        Public Property TotalPage As Integer
        Public Property QntParcelas As Integer
        Public Property PrecoParcelas As Double
    End Class

    ''' <summary>
    ''' TotalPage, QntParcelas and PrecoParcelas also appear on each DVQPorObra; no code here links
    ''' the two copies.
    ''' </summary>
    Public Class DVQPorObraPaginada
        Public Property Lista As List(Of DVQPorObra)
        Public Property Page As Integer
        Public Property TotalPage As Integer
        Public Property QntParcelas As Integer
        Public Property PrecoParcelas As Double
    End Class

    Public Class DVQUsuarioAprovacao
        Public Property usuario As String
        Public Property data_aprovacao As String
        Public Property dvq As String
    End Class


    ''' <summary>
    ''' ComVisible(False) hides this class from COM even when the assembly exposes other types.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)>
    Public Class GetAprovacaoEmissaoDTO
        Public Property Quem_apv As String
        Public Property DataAprov_apv As String
        Public Property Tipo As String

    End Class

    <Runtime.InteropServices.ComVisible(False)>
    Public Class ItensProcessoDTO

        ''' <summary>
        ''' Quantities, unit values and totals are all strings, so any arithmetic needs explicit
        ''' conversion.
        ''' </summary>
        Public Property CodInsProc_Item As String
        Public Property Descricao As String
        Public Property QtdeProc_Item As String
        Public Property Total_Item As String
        Public Property ValUnitProc_Item As String
        Public Property CapInsProc_Item As String
        Public Property Desc_cger As String
    End Class
End Namespace

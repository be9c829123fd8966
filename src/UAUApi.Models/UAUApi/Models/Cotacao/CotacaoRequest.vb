' Request shapes that hold values only: each class is a set of public auto-properties with no
' logic or validation, so the caller alone fills them. Unset members keep the language defaults: 0
' for numbers, False for Boolean, Date.MinValue for dates, and Nothing for strings, objects, lists
' and arrays.
Namespace UAUApi.Models.Cotacao
Public Class ExisteCotacaoVinculadaRequest
    Public Property cod_pes As Integer
End Class


Public Class ConsultarCotacoesPorFornecedorRequest
    Public Property codigo_fornecedor As Integer
End Class

Public Class ConsultarCotacoesPorFornecedorCotacaoRequest
    Public Property codigo_fornecedor As Integer
    Public Property codigo_cotacao As Integer
End Class

Public Class ConsultarCotacoesEspecificasPorFornecedorCotacaoGeralRequest
    Public Property codigo_fornecedor As Integer
    Public Property codigocotacao_geral As Integer
End Class

Public Class GravarItensCotacaoRequest
    Public Property item_info As ItensCotacao
End Class
Public Class ConsultarItensCotacaoRequest
    Public Property codigo_cotacao As Integer

    ''' <summary>
    ''' Byte, so only values 0 to 255 fit.
    ''' </summary>
    Public Property opcaode_pagamento As Byte

    Public Property codigo_fornecedor As Integer


End Class

Public Class ConsultarItensCotacaoPorCotacaoGeraleInsumoRequest
    Public Property codigo_cotacao As Integer

    Public Property opcaode_pagamento As Byte

    Public Property codigo_fornecedor As Integer

    ''' <summary>
    ''' A String, so leading zeros or letters in the value are kept exactly as set.
    ''' </summary>
    Public Property codigo_insumo As String

End Class

Public Class GravarItensCotacaoAgrupadaRequest
    Public Property item_info As ItensCotacao
    ''' <summary>
    ''' Starts as Nothing, not an empty list, so readers must check for Nothing before iterating.
    ''' </summary>
    Public Property listaitenscotacoes_especificas As List(Of ItensCotacao)
End Class


Public Class CalcularParcelasRequest
    ''' <summary>
    ''' Unset, this is Date.MinValue, since Date is a value type and cannot be Nothing.
    ''' </summary>
    Public Property datavencimento_primeira_parcela As Date
    Public Property quantidade_parcelas As Integer
    Public Property ervaloentre_parcelas As Integer
    Public Property valor_total As Double
    Public Property codigo_empresa As Integer
End Class


Public Class AtualizarStatusWebDaCotacaoRequest
    Public Property codigo_fornecedor As Integer
    Public Property codigo_empresa As Integer
    Public Property numerocotacaogeralou_especifica As Integer

    Public Property status_web As Integer

End Class


Public Class GravarParcelasDaCotacaoRequest
    ''' <summary>
    ''' The empty parentheses after the name are a parameter list, not an array bound; the
    ''' property's type is the array Parcela_cot(), which is Nothing until set.
    ''' </summary>
    Public Property listade_parcelas() As Parcela_cot()
    Public Property cotacao_agrupada As Boolean
    Public Property ervaloentre_parcelas As Integer

    Public Property login_usuario As String

End Class


Public Class VerificaDisponibilidadeParaDataPagamentoRequest
    Public Property data_referencia As DateTime
    ''' <summary>
    ''' Int32 and DateTime are the same types as the Integer and Date used in the other requests.
    ''' </summary>
    Public Property codigo_empresa As Int32

End Class

Public Class GravarComentFornRequest

    Public Property info_comentforn_cot As ComentFornCot
End Class

Public Class ConsultarComentarioFornecedorRequest
    Public Property empresa As Integer
    Public Property num_cot As Integer
    Public Property cod_forn As Integer
    Public Property cond_pagto As Byte
    Public Property tipo_coment As Byte


End Class

Public Class GravarEntregasRequest

    Public Property info_entrega As Entrega
    ''' <summary>
    ''' As with listade_parcelas, this is an ItensEntrega array property that is Nothing until
    ''' assigned.
    ''' </summary>
    Public Property listaitens_entrega() As ItensEntrega()

End Class

Public Class ConsultaCotacaoPorCotacaoGeralRequest
    Public Property usuario As String
    Public Property codcotacao_geral As Int32
End Class

Public Class ContaCotacoesMobRequest
    Public Property usuario As String
End Class
End Namespace

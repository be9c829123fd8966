' Request and response shapes for the payment-process endpoints. DVQPorObra groups DVQParcelas
' items under one company and work, with count and total as separate fields. DVQResultadoAprovacao
' gathers messages and a success flag. The other classes filter queries or name one installment to
' change.
Imports Newtonsoft.Json

Namespace UAUApi.Models.ProcessoPagamento

#Region "Response dos Endpoints"

    Public Class DVQPorObra

        Public Property codigo_empresa As Integer
        Public Property nome_empresa As String
        Public Property codigo_obra As String
        Public Property nome_obra As String
        ''' <summary>
        ''' quant_parcelas and valor_total are set apart from parcelas, and nothing here keeps them
        ''' matching the list.
        ''' </summary>
        Public Property quant_parcelas As Integer
        Public Property valor_total As Double
        Public Property parcelas As List(Of DVQParcelas)

    End Class

    Public Class DVQResultadoAprovacao
        Public Property mensagem As List(Of String)
        Public Property sucesso As Boolean
        Public Property status As String

        ''' <summary>
        ''' Starting mensagem as an empty list lets callers Add messages without a null check;
        ''' sucesso stays False until set.
        ''' </summary>
        Public Sub New()
            Me.mensagem = New List(Of String)
        End Sub
    End Class
    Public Class ConsultarFormasPagamentoResponse
        Public Property CodFormaPagamento As String
        Public Property DescFormaPagamento As String

    End Class

    ''' <summary>
    ''' Filters payment types by a CodFormaPagamento value, the same field
    ''' ConsultarFormasPagamentoResponse returns.
    ''' </summary>
    Public Class ConsultarTipoPagamentoRequest
        Public Property CodFormaPagamento As String

    End Class

    Public Class ConsultarTipoPagamentoResponse
        Public Property CodTipoPagamento As String
        Public Property DescTipoPagamento As String
    End Class

    ''' <summary>
    ''' The Date and Double fields are non-nullable, so omitted values arrive as Date.MinValue or 0
    ''' rather than Nothing.
    ''' </summary>
    Public Class ConsultarProcessosPagamentoRequest
        Public Property empresa_obra As String
        Public Property periodo_inicio As Date
        Public Property periodo_fim As Date
        Public Property mostrar_processosassistente_pagamento As Boolean
        Public Property mostrarprocessospagamento_a_aprovar As Boolean
        Public Property codigo_departamento As String
        Public Property valor_inicial As Double
        Public Property valor_final As Double

    End Class

#End Region

    Public Class ConsultarItensProcessosPagamentoRequest
        Public Property codigo_empresa As Integer
        Public Property codigo_obra As String
        Public Property numero_processo As Integer
        Public Property codigo_contrato As Integer
        Public Property numero_parcela As Integer
        Public Property login_usuario As String
    End Class

    ''' <summary>
    ''' Names one installment by company, work, process and installment number, plus the observacao
    ''' text to apply to it.
    ''' </summary>
    Public Class AlterarProcessoPagamentoObservacaoRequest
        Public Property codigo_empresa As Integer
        Public Property codigo_obra As String
        Public Property numero_processo As Integer
        Public Property numero_parcela As Integer
        Public Property observacao As String
    End Class

End Namespace

Imports FluentValidation.Attributes
Imports UAUApi.Models.AcompanhamentoContratoVenda.Validation

Namespace UAUApi.Models.AcompanhamentoContratoVenda
    ''' <summary>
    ''' A follow-up of a sale contract and the quantities measured for its products. Without
    ''' NumAcompanhamento a new follow-up is created; with it, that one is updated.
    ''' </summary>
    <Validator(GetType(AcompanhamentoContratoVendaRequestValidation))>
    Public Class AcompanhamentoContratoVendaRequest
        Public Property NumAcompanhamento As Integer?
        Public Property Empresa As Integer
        Public Property Obra As String
        Public Property NumContrato As Integer
        ''' <summary>
        ''' 0 (not approved) or 1 (approved).
        ''' </summary>
        Public Property Status As Integer
        Public Property PeriodoInicio As Date?
        Public Property PeriodoFim As Date?
        Public Property Responsavel As Integer?
        Public Property Motorista As Integer?
        Public Property LocalPrestacaoServico As Integer?
        Public Property ObservacaoParaEntrega As String
        Public Property CaminhaoPlaca As String
        Public Property UFPlaca As String
        Public Property ListaDeProdutos As List(Of ProdutoAcompanhamentoRequest)
    End Class

    <Validator(GetType(ProdutoAcompanhamentoRequestValidation))>
    Public Class ProdutoAcompanhamentoRequest
        Public Property NumeroProduto As Integer
        Public Property QtdAMedir As Double
    End Class

    Public Class AcompanhamentoContratoVendaResponse
        Public Property Empresa As Integer
        Public Property Obra As String
        Public Property NumContrato As Integer
        Public Property NumAcompanhamento As Integer?
    End Class
End Namespace

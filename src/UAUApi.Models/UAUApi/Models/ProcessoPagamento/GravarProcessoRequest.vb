' Carries the data for writing a whole process in one request: header fields for company, work,
' supplier and type, a parameter object, installment and item lists, and optional extras. Data
' annotations mark required members, and the class attribute names the FluentValidation validator.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.ProcessoPagamento
    <Validator(GetType(GravarProcessoRequestValidation))>
    Public Class GravarProcessoRequest

        <Required>
        Public Property Empresa As Short

        <Required>
        Public Property Obra As String

        <Required>
        Public Property CodigoFornecedor As Integer

        <Required>
        Public Property TipoProcesso As Integer

        <Required>
        Public Property ControlarEstoque As Byte

        <Required>
        Public Property AcompanhaEntrega As Byte

        ''' <summary>
        ''' Nullable, so an omitted forecast date stays Nothing instead of becoming Date.MinValue.
        ''' </summary>
        Public Property DataPrevisaoEntrega As Date?

        <Required>
        Public Property TipoItem As Byte

        Public Property HistoricoLancContabil As String

        Public Property HistoricoLancContabilPago As String

        Public Property CategoriaMovimentacaoFinanceira As String

        Public Property NumeroContrato As Integer

        <Required>
        Public Property Parametro As ParametroProcesso

        ''' <summary>
        ''' Required rejects only Nothing for this list and for Itens, so an empty list still
        ''' passes.
        ''' </summary>
        <Required>
        Public Property Parcelas As List(Of ParcelaProcesso)

        <Required>
        Public Property Itens As List(Of ItensProcesso)

        Public Property DescontoVinculado As List(Of ProcessoVinculado)

        Public Property SolicitacaoCaixaObra As AprovarSolicitacaoCXO

        ''' <summary>
        ''' Nullable, so leaving it unset can be told apart from an explicit False.
        ''' </summary>
        Public Property PermiteBoletoVencido As Boolean?

        Public Property ObservacoesPp As String

    End Class
End Namespace

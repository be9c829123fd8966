Imports System.ComponentModel.DataAnnotations

Namespace IntegracaoMobileAPI.CaixaDeObra.DTOs

    ''' <summary>
    ''' Esse objeto é responsável por armazenar as informacoes necessarias para
    ''' aprovar a solicitacao de CAP/RE
    ''' </summary>
    Public Class DadosCaixaDTO

        ''' <summary>
        ''' Codigo do caixa
        ''' </summary>
        Public Property NumeroCaixa As Integer
        ''' <summary>
        ''' Codigo da pessoa caixa
        ''' </summary>
        Public Property CodigoPessoa As Integer
        ''' <summary>
        ''' Empresa caixa
        ''' </summary>
        Public Property CodigoEmpresa As Integer
        ''' <summary>
        ''' Codigo obra caixa
        ''' </summary>
        Public Property CodigoObra As String
        ''' <summary>
        ''' Codigo do insumo
        ''' </summary>
        Public Property CodigoInsumo As String

        ''' <summary>
        ''' Quantidade and Preco below are Decimal, but CaixaObraDTO uses Double. Converting to
        ''' Double may not keep exact decimal places.
        ''' </summary>
        Public Property CategoriaInsumo As String
        ''' <summary>
        ''' Quantidade do insumo
        ''' </summary>
        Public Property Quantidade As Decimal
        ''' <summary>
        ''' Preco do Insumo
        ''' </summary>
        Public Property Preco As Decimal
        ''' <summary>
        ''' data do pagamento
        ''' </summary>
        Public Property DataPagamento As DateTime

        ''' <summary>
        ''' DataPagamento above is not nullable. An unset value is DateTime.MinValue.
        ''' </summary>
        Public Property CategoriaMovimentacao As String

        Public Property NumeroCAP As String

        Public Property Tipo As String
        ''' <summary>
        ''' Observacao 
        ''' </summary>
        Public Property Observacao As String

    End Class

End Namespace

' Response model for a reference price list lookup, in which the list header owns four child
' collections: items, distributed suppliers with their own quoted items, approvals and excluded
' works. The classes only hold data and have no behavior.
Namespace UAUApi.Models.ListaPrecoReferencia
    ''' <summary>
    ''' A reference price list as returned by the lookup, with its items, the suppliers it was
    ''' distributed to, its approvals and the works excluded from it.
    ''' </summary>
    Public Class ListaPrecoReferencia
        ''' <summary>
        ''' Header values are not nullable, so a missing code, status or type reads as 0 and a
        ''' missing date reads as Date.MinValue rather than Nothing.
        ''' </summary>
        Public Property CodigoLista As Integer
        Public Property Descricao As String
        Public Property CondicaoPagamento As String
        Public Property DataValidade As Date
        Public Property Status As Integer
        Public Property UsuarioAlteracao As String
        Public Property DataAlteracao As Date
        Public Property Objeto As String
        Public Property Tipo As Integer
        Public Property UFEntrega As String
        Public Property CodigoServicoFrete As String
        Public Property ControlaEstoque As String
        Public Property AcompanharEntrega As String
        Public Property RegraDiasPgto As String
        ''' <summary>
        ''' None of the collections has an initializer, so each stays Nothing until assigned, and
        ''' iterating one that was never set throws a NullReferenceException.
        ''' </summary>
        Public Property Itens As List(Of ItensListaPrecoReferencia)
        Public Property ListasDistribuidas As List(Of ListaDistribuida)
        Public Property Aprovacao As List(Of ListaAprovacao)
        Public Property ObrasExcluidas As List(Of ListaPrecoRefObrasExcluidas)
    End Class

    ''' <summary>
    ''' Price and quantity are held as strings, unlike the Decimal? members of the request model, so
    ''' this class does no numeric parsing.
    ''' </summary>
    Public Class ItensListaPrecoReferencia
        Public Property CodigoCategoria As String
        Public Property DescCategoria As String
        Public Property Unidade As String
        Public Property CodigoItem As String
        Public Property PrecoItem As String
        Public Property Origem As String
        Public Property CodigoFornecedor As String
        Public Property NomeFornecedor As String
        Public Property Especificacao As String
        ''' <summary>
        ''' Only the date is nullable here, so an item without a quote date holds Nothing.
        ''' </summary>
        Public Property DataCotacao As Date?
        Public Property UsuarioAlteracao As String
        Public Property Quantidade As String
        Public Property Observacao As String
    End Class

    ''' <summary>
    ''' A supplier the list was distributed to, with the items it quoted.
    ''' </summary>
    Public Class ListaDistribuida
        ''' <summary>
        ''' The supplier code and the minimum order values are strings here, while
        ''' ListaFornecedorRequest sends them as Integer? and Decimal?.
        ''' </summary>
        Public Property CodigoFornecedor As String
        Public Property Nome As String
        Public Property FisicaJuridica As String
        Public Property CPFCNPJ As String
        Public Property Email As String
        Public Property Status As String
        Public Property UsuarioAlteracao As String
        Public Property DataAlteracao As Date?
        Public Property ValorMinimoPedFOB As String
        Public Property ValorMinimoPedCIF As String
        Public Property DataInicio As Date?
        Public Property DataTermino As Date?
        Public Property Contato As String
        ''' <summary>
        ''' Nested items use ItensPorFornecedor, a different class from the ItemPorFornecedorRequest
        ''' used on input.
        ''' </summary>
        Public Property ItensPorFornecedor As List(Of ItensPorFornecedor)
    End Class

    Public Class ItensPorFornecedor
        Public Property CodigoItem As String
        Public Property DescricaoItem As String
        Public Property Unidade As String
        Public Property CodigoCategoria As String
        Public Property DescricaoCategoria As String
        Public Property PrecoItem As String
        Public Property Especificacao As String
        Public Property DataCotacao As Date?
        Public Property UsuarioAlteracao As String
        Public Property QtdeMinima As String
        Public Property Multiplo As String
        Public Property DiasEntrega As String
        ''' <summary>
        ''' TipoFrete is a string here, while the request sends it as Integer?.
        ''' </summary>
        Public Property TipoFrete As String
        Public Property Observacao As String
        Public Property DataAlteracao As Date?
    End Class

    ''' <summary>
    ''' One approval entry, and DataAprov can be Nothing.
    ''' </summary>
    Public Class ListaAprovacao
        Public Property Quem As String
        Public Property DataAprov As Date?
    End Class

    ''' <summary>
    ''' NumLista, Empresa and Obra are strings, unlike the Integer CodigoLista of the header.
    ''' </summary>
    Public Class ListaPrecoRefObrasExcluidas
        Public Property NumLista As String
        Public Property Empresa As String
        Public Property Obra As String
        Public Property DescEmpresa As String
        Public Property DescObra As String
        Public Property UsuarioCadastro As String
        Public Property DataCadastro As Date?
    End Class
End Namespace

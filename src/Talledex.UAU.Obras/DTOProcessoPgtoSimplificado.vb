' Defines a nested data shape whose root is DTOProcessoPgtoSimplificado, which holds header values
' plus lists of ParcelaProcessoSimplificado and ItensProcessoSimplificado. Each item in turn holds
' its own list of VinculoPLSimplificado. Only the root carries COM attributes, and its two lists
' are hidden from COM. No type here validates or computes anything, and every list starts as
' Nothing, so callers must assign a list before adding to it.
Imports System.Runtime.InteropServices

Public Class ParcelaProcessoSimplificado
    Public Property Datavencimento As Date
    Public Property Dataprorrogacao As Date
    Public Property Valor As Double
End Class

Public Class ItensProcessoSimplificado
    Public Property CodItem As String
    Public Property DescItem As String
    Public Property Quantidade As Double
    Public Property Preco As Double
    Public Property Cap As String
    Public Property CategoriaMovimentacaoFinanceira As String
    Public Property Unidade As String
    Public Property ValDiferenca As Decimal
    Public Property VinculoPL As List(Of VinculoPLSimplificado)
End Class

Public Class VinculoPLSimplificado
    Public Property Item As String
    Public Property CodigoProduto As Integer
    Public Property Contrato As Integer
    Public Property Servico As String
    Public Property Insumo As String
    Public Property MesPlanejamento As Date
    Public Property Quantidade As Double
    Public Property Preco As Double
    Public Property NumeroItemContrato As Integer
    Public Property Total As Double

End Class

''' <summary>
''' AutoDual makes COM generate a class interface for the public members, usable through both early
''' and late binding.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DTOProcessoPgtoSimplificado
    Public Property Empresa As Short
    Public Property Obra As String
    Public Property CodigoFornecedor As Integer
    Public Property TipoProcesso As Integer
    Public Property NumeroContrato As Integer
    Public Property NumeroMedicao As Integer
    Public Property NumeroAcordoCorp As Integer
    Public Property RequisicaoCompra As Integer
    Public Property ControlarEstoque As Byte
    Public Property AcompanhaEntrega As Byte
    Public Property ApropDataPgto As Boolean
    Public Property TipoItem As Byte
    Public Property HistoricoLancContabil As String
    Public Property CategoriaMovimentacaoFinanceira As String

    ''' <summary>
    ''' Generic lists cannot be exposed to COM, so hiding these keeps the class interface
    ''' exportable; COM clients therefore cannot read or set parcels and items.
    ''' </summary>
    <ComVisible(False)>
    Public Property Parcelas As List(Of ParcelaProcessoSimplificado)
    <ComVisible(False)>
    Public Property Itens As List(Of ItensProcessoSimplificado)
    Public Property LocalGeracaoProcesso As String
    ''' <summary>
    ''' Nullable so an unset value stays distinct from a real 0; both start as Nothing.
    ''' </summary>
    Public Property TipoImposto As Nullable(Of Byte) = Nothing
    Public Property NumCimp As Nullable(Of Integer) = Nothing
    Public Property TipoEmissao As String
    Public Property FormaPag As String
    Public Property TipoPag As Byte
    Public Property ReplanejarAutomatico As Boolean
    Public Property IsAgrupadoHcm As Boolean
    Public Property OrigemRequisicao As Byte
    Public Property DataPrevisaoEntrega As Date

End Class

' Data-transfer classes made only of auto-implemented properties, with no constructors, methods or
' validation, so each value is whatever the caller assigns. The classes shown cover items with
' planning and contract fields, contracts and a paged contract list, links between order items and
' planning data, code/description pairs, and pending order items. The only class that refers to
' another is ContratosPaginadosDTO, which holds a List of ContratosDTO.
Option Strict Off

Namespace IntegracaoMobileAPI.PedidoCompra.DTOs

    ''' <summary>
    ''' Unset properties keep their type defaults: Nothing for strings and 0 for numbers.
    ''' EstoqueInsumo and Total are Integer, while PrecoInsumo, Quantidade and minpreco_cio are
    ''' Double, so only the Double properties can hold fractional values.
    ''' </summary>
    Public Class InsumoDTO

#Region "Construtores e campos"

#End Region

#Region "Métodos"

#End Region

#Region "Propriedades"

        Public Property CodInsumo As String

        Public Property DescrInsumo As String

        Public Property UnidadeInsumo As String

        Public Property CapInsumo As String

        Public Property CapDescricao As String

        Public Property EstoqueInsumo As Integer

        Public Property PrecoInsumo As Double

        Public Property CategoriaInsumo As String

        ''' <summary>
        ''' MesPl is a String here, but VinculoPLItemPedidoDTO.MesPL is a Date, so copying one into
        ''' the other needs a conversion.
        ''' </summary>
        Public Property MesPl As String

        Public Property Quantidade As Double

        Public Property Total As Integer

        Public Property Contrato As String

        Public Property Produto As String

        Public Property Item As String

        Public Property minpreco_cio As Double

        Public Property CodCatMovFin As String

        Public Property DescCatMovFin As String

#End Region

    End Class

    Public Class ContratosDTO

#Region "Construtores e campos"

#End Region

#Region "Métodos"

#End Region

#Region "Propriedades"

        Public Property CodContrato As String

        Public Property ObjetoContrato As String

        Public Property CodPessoa As String

        Public Property NomePessoa As String

        Public Property Total As Integer

#End Region

    End Class

    ''' <summary>
    ''' Lista has no initializer, so it is Nothing until assigned, and code that iterates it must
    ''' check for that first. Page and TotalPage are plain integers with no range checks, and
    ''' nothing here ties them to the size of Lista.
    ''' </summary>
    Public Class ContratosPaginadosDTO

#Region "Construtores e campos"

#End Region

#Region "Métodos"

#End Region

#Region "Propriedades"

        Public Property Lista As List(Of ContratosDTO)

        Public Property Page As Integer

        Public Property TotalPage As Integer

#End Region

    End Class

    ''' <summary>
    ''' produtoPl, contratoPl and numeroItemContrato are Integer, while itemPl, servicoPl, mesPl and
    ''' codigoInsumoPl are strings.
    ''' </summary>
    Public Class VinculoItemPedidoCompraDTO

#Region "Construtores e campos"

#End Region

#Region "Métodos"

#End Region

#Region "Propriedades"

        Public Property produtoPl As Integer

        Public Property contratoPl As Integer

        Public Property itemPl As String

        Public Property servicoPl As String

        Public Property mesPl As String

        Public Property codigoInsumoPl As String

        Public Property quantidadeVinculo As Double

        Public Property numeroItemContrato As Integer

        Public Property descricaoInsumo As String

        Public Property descricaoServico As String

        Public Property descricaoProduto As String

#End Region

    End Class

    Public Class CodigoDescricaoUnidadeDTO

#Region "Construtores e campos"

#End Region

#Region "Métodos"

#End Region

#Region "Propriedades"

        Public Property Codigo As String

        Public Property Descricao As String

#End Region

    End Class

    ''' <summary>
    ''' ComVisible(False) hides this class from COM clients even when the assembly is COM-visible.
    ''' This class and VinculoPLItemPedidoDTO are the only classes in this file that carry the
    ''' attribute.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class RetornarItensPedidosPendentesEmpresaObraDTO

#Region "Construtores e campos"

#End Region

#Region "Métodos"

#End Region

#Region "Propriedades"

        Public Property Row As String

        Public Property CodItem As String

        Public Property DescItem As String

        Public Property UnidItem As String

        Public Property QtdeItem As Double

        Public Property PrecoItem As Double

        ''' <summary>
        ''' Date is a value type, so an unset date holds Date.MinValue (1/1/0001 00:00) rather than
        ''' Nothing.
        ''' </summary>
        Public Property DtEntregaItem As Date

        Public Property DtInicioServItem As Date

        Public Property Empresa As Integer

        Public Property Obra As String

        ''' <summary>
        ''' ValrTotalItem is stored on its own and is never derived from QtdeItem and PrecoItem
        ''' here. For example, a quantity of 2.5 at 4.0 gives 10.0 only if the code that fills this
        ''' object sets it.
        ''' </summary>
        Public Property ValrTotalItem As Double

        Public Property NumItemPed As Integer

        Public Property TipoPedido As Integer

        Public Property DescTipoPed As String

        Public Property CodPedido As Integer

        Public Property AprovacaoSeqUsuario As String

#End Region

    End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class VinculoPLItemPedidoDTO

#Region "Construtores e campos"

#End Region

#Region "Métodos"

#End Region

#Region "Propriedades"

        Public Property CodigoInsumo As String

        Public Property DescricaoInsumo As String

        ''' <summary>
        ''' Unlike the MesPl strings in the other classes, this month is held as a Date, so an unset
        ''' value is Date.MinValue.
        ''' </summary>
        Public Property MesPL As Date

        Public Property Quantidade As Double

        Public Property NumeroProduto As Integer

        Public Property DesricaoProduto As String

        Public Property CodigoServico As String

        Public Property DescricaoServico As String

        Public Property NumeroContrato As Integer

        Public Property DescricaoContrato As String

        Public Property DescricaoTipoSI As String

        Public Property CodigoInsumoVinculado As String

        Public Property DescrInsumoVinculado As String

        Public Property Unidade As String

#End Region

    End Class

End Namespace

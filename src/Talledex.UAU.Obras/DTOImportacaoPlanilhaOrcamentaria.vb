Imports System.Runtime.InteropServices

<ComClass()> _
Public Class DTOImportacaoPlanilhaOrcamentaria

    ''' <summary>
    ''' Nullable backing field: LinhaExcel reads as Nothing until it is set.
    ''' </summary>
    Private _LinhaExcel As Integer?

    ''' <summary>
    ''' The nullable types keep an unset value (Nothing) apart from a real zero.
    ''' </summary>
    Property Empresa As Integer?

    Property Obra As String

    Property NumeroOrca As Integer?

    Property Item As String

    Property Servico As String

    Property Descricao As String

    Property DescricaoDetalhamento As String

    Property Quantidade As Decimal?

    Property Prodeq As Decimal?

    Property Custo As String

    Property DataInicio As Date?

    Property DataFim As Date?

    Property CivilPes As Byte?

    Property CodigoComp As String

    Property UnidadeComp As String

    Property SequenciaEstr As String

    Property CodigoInsumo As String

    Property DescricaoInsumo As String

    Property ProdutoPlanejamento As Integer?

    Property ContratoPlanejamento As Integer?

    Property ItemPlanejamento As String

    Property ServicoPlanejamento As String

    Property InsumoPlanejamento As String

    Property LinhaExcel() As Integer?
        Get
            Return _LinhaExcel
        End Get
        Set(value As Integer?)
            ' Assigning Nothing stores Nothing, so an unset line stays apart from a real zero.
            _LinhaExcel = value
        End Set
    End Property

    Property TemVinculo() As Boolean

    Property TipoDado() As Byte

End Class

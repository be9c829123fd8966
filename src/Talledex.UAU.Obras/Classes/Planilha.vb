Imports Talledex.UAU.Repositorio

Namespace Classes

    ''' <summary>
    ''' Meses and listCInsOrcaExportacao are hidden from COM because generic lists cannot be exposed
    ''' there; both start as empty lists, not Nothing.
    ''' </summary>
    <ComClass()>
    Public Class Planilha
        Inherits PlanilhaInfo

        Public Property Qdade_pai() As Double
        Public Property Produto() As Integer

        Public Property Contrato() As Integer

        Public Property ItemProduto() As Integer
        ''' <summary>
        ''' Description of the sheet line and its total costs by kind (labour, equipment, material,
        ''' service, transport), as read for the export.
        ''' </summary>
        Public Property Descr_ins() As String
        Public Property CustoTotMao() As Double
        Public Property CustoTotEquip() As Double
        Public Property CustoTotMat() As Double
        Public Property CustoTotServ() As Double
        Public Property CustoTotTrans() As Double
        ''' <summary>
        ''' Define a data de inicio da planilha formatada
        ''' </summary>
        Public Property DIniFormatada() As Date

        ''' <summary>
        ''' Define a data de fim da planilha formatada
        ''' </summary>
        Public Property DFimFormatada() As Date

        ''' <summary>
        ''' Responsável por acessar os meses da cronologia financeira
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Property Meses() As New List(Of Date)

        ''' <summary>
        ''' Responsável por acessar insumos da planilha
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Property listCInsOrcaExportacao() As New List(Of CInsOrcaExportacao)

        ''' <summary>
        ''' Prop que trás a informação se a planilha já foi sincronizada e possui um novo código
        ''' atribuido
        ''' </summary>
        Public Property SincronizadoComPlanejamento() As Boolean

    End Class

    ''Pode trazer informações do CInsOrca, como seus apropriados, etc
    Public Class CInsOrcaExportacao
        ''Pode trazer informações do CInsOrca, como seus apropriados, etc
        Public Property CInsOrca() As New CInsOrcaInfo
        ''' <summary>
        ''' CInsOrca is created along with the object, so it is only Nothing if a caller assigns
        ''' Nothing.
        ''' </summary>
        Public Property item() As String
        Public Property unidade() As String
    End Class

End Namespace

Imports Talledex.UAU.Repositorio

Namespace Venda
    ''' <summary>
    ''' The history records read once for an import of history sales: each list holds the rows of
    ''' every sale of the import, and the VendaController fills one sale from them by company and
    ''' sale number.
    ''' </summary>
    Public Class ConfiguracoesImportacaoVendaHistorico
        Public Property PlanosIndexadoresConsulta As New List(Of PlanoIndexadorHistInfo)
        Public Property ClientesVendaHistConsulta As New List(Of VendaClienteHistInfo)
        Public Property ImpostosVendaHistConsulta As New List(Of VendaImpostoHistInfo)
        Public Property VendasSeguroHistConsulta As New List(Of VendasSeguroHistInfo)
        Public Property VendaLogParcHistConsulta As New List(Of VendasLogParcHistInfo)
        Public Property ContasReceberHistConsulta As New List(Of ContasReceberHistInfo)
        Public Property DescontosCondicionaisVinculadosHistConsulta As New List(Of DescontoCondicionalVinculadoHistInfo)
        Public Property DescontosImpostosHistConsulta As New List(Of VendaDescontoImpostoHistInfo)
    End Class
End Namespace

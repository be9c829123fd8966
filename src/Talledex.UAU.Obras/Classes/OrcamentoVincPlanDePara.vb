' A plain COM-visible data holder that pairs identifiers and text codes suffixed Orc with a
' matching set suffixed PL, plus product and contract numbers; it has no behaviour, so callers may
' set and read the properties in any order.
Namespace Classes

    <ComClass()>
    Public Class OrcamentoVincPlanDePara

        Public Property NumIdOrcaPlan() As Integer

        Public Property NumIdPlanilha() As Integer

        Public Property ServicoOrc() As String

        Public Property ItemOrc() As String

        Public Property NumIdInsOrc() As Integer

        Public Property InsumoOrc() As String

        Public Property Produto() As Integer

        Public Property Contrato() As Integer

        Public Property NumIdPlantotal() As Integer

        ''' <summary>
        ''' The PL-suffixed text properties (service, item, input) mirror the Orc-suffixed ones, so
        ''' one instance carries both sides of a single link.
        ''' </summary>
        Public Property ServicoPL() As String

        Public Property ItemPL() As String

        Public Property InsumoPL() As String

        Public Property NumIdPlanInsumo() As Integer

    End Class

End Namespace

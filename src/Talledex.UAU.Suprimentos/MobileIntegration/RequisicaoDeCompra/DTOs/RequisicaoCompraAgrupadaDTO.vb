' Holds one page of requisition records together with the page number, page count and aggregate
' totals.
Namespace MobileIntegration.RequisicaoDeCompra.DTOs
Public Class RequisicaoCompraAgrupadaDTO

    Public Property Lista As List(Of RequisicaoCompraDTO)
    Public Property Page As Integer
    Public Property TotalPage As Integer
    Public Property QtdeRequisicoes As Integer
    Public Property PrecoRequisicoes As Integer
End Class
End Namespace

Namespace UAUApi.Models.CancelarReagruparProcessos
''' <summary>
''' Adds an Integer ordem_compra, which reads 0 when unset, to the empresas_obras string filter.
''' </summary>
Public Class ConsultarDadosProcessosParaCancelarEntregaRequest 
    Public Property empresas_obras As String
    Public Property ordem_compra As Integer
End Class
End Namespace

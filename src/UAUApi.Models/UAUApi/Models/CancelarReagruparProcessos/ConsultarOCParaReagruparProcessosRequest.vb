Namespace UAUApi.Models.CancelarReagruparProcessos
''' <summary>
''' Holds only the empresas_obras string, the same shape as
''' ConsultarDadosProcessosAntecipadosParaCancelarEntregaRequest.
''' </summary>
Public Class ConsultarOCParaReagruparProcessosRequest
    Public Property empresas_obras As String
End Class
End Namespace

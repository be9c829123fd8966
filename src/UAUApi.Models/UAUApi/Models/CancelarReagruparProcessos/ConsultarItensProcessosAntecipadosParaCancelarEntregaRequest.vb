Namespace UAUApi.Models.CancelarReagruparProcessos
''' <summary>
''' Pairs the empresas_obras string with an Integer processo that reads 0 until assigned.
''' </summary>
Public Class ConsultarItensProcessosAntecipadosParaCancelarEntregaRequest
    Public Property empresas_obras As String
    Public Property processo As Integer
End Class
End Namespace

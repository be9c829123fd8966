Namespace UAUApi.Models.CancelarReagruparProcessos
''' <summary>
''' Wraps a single empresas_obras string, with no other parameters or validation.
''' </summary>
Public Class ConsultarDadosProcessosAntecipadosParaCancelarEntregaRequest
    Public Property empresas_obras As String
End Class
End Namespace

Namespace UAUApi.Models.CancelarReagruparProcessos
''' <summary>
''' Carries only dadosprocessos_json, without the num_processo field of
''' CancelarProcessoEntregaAntecipadoRequest.
''' </summary>
Public Class CancelarProcessoEntregaNormalRequest
    Public Property dadosprocessos_json As String
End Class
End Namespace

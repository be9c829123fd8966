' Carries the AtivoInativoEtapa value that filters the list of etapas.
Namespace UAUApi.Models.InadimplenciaRecuperacao

    Public Class ConsultarEtapasRequest
        Public Property ativo_inativo As AtivoInativoEtapa
    End Class
End Namespace

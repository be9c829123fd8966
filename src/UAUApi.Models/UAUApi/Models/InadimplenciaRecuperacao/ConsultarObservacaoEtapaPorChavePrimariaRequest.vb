' Holds the two integers that together select one etapa observation.
Namespace UAUApi.Models.InadimplenciaRecuperacao

    Public Class ConsultarObservacaoEtapaPorChavePrimariaRequest
        Public Property num_igo As Integer
        Public Property num_ieg_igo As Integer
    End Class
End Namespace

' Carries only the etapa code whose observations are requested.
Namespace UAUApi.Models.InadimplenciaRecuperacao

    Public Class ConsultarObservacoesPorEtapaRequest
        Public Property cod_etapa As Integer
    End Class
End Namespace

' Carries only the integer code of the etapa to look up.
Namespace UAUApi.Models.InadimplenciaRecuperacao

    Public Class ConsultarEtapaPorCodigoRequest
        Public Property codigo_etapa As Integer
    End Class
End Namespace

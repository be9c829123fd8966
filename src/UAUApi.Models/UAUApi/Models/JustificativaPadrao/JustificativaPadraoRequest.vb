' Holds the integer filters for two requests that look up standard justifications, one by type and
' one by status.
Namespace UAUApi.Models.JustificativaPadrao
    Public Class ConsultarJustificativasPadraoPorTipoRequest
        Public Property tipo As Integer
    End Class

    Public Class JustificativasPadraoPorStatusRequest
        Public Property status As Integer
    End Class
End Namespace

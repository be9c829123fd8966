' Holds one EnumStatusAtivoInativoFiltro status; if it is left unset, it holds the enum's zero
' value.
Namespace UAUApi.Models.Anexo
    Public Class ConsultarOcorrenciaRequest

        Public Property status As EnumStatusAtivoInativoFiltro

    End Class

End Namespace

' Carries one enum status filter with no validation; an omitted filter takes the enum's zero
' value.
Namespace UAUApi.Models.Pessoas
    Public Class ConsultarProfissoesRequest
        Public Property status As EnumStatusAtivoInativoFiltro
    End Class
End Namespace

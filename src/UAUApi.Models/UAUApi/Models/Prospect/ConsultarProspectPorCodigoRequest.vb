' Request model holding a single integer prospect code, cod_prospect.
Namespace UAUApi.Models.Prospect
Public Class ConsultarProspectPorCodigoRequest
    Public Property cod_prospect As Integer
End Class
End Namespace

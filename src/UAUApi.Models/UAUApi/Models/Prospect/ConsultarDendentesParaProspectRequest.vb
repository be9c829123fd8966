' Request model carrying a single integer prospect code, cod_prospect.
Namespace UAUApi.Models.Prospect
Public Class ConsultarDendentesParaProspectRequest
    Public Property cod_prospect As Integer
End Class
End Namespace

' Request model carrying a single integer code, cod_responsavel.
Namespace UAUApi.Models.Prospect
Public Class ConsultarProspectPorResponsavelRequest
    Public Property cod_responsavel As Integer
End Class
End Namespace

' Request model carrying one integer prospect number, num_prosp.
Namespace UAUApi.Models.Prospect
Public Class ConsultarProspectsTelefonePorCodigoRequest
    Public Property num_prosp As Integer
End Class
End Namespace

' Request with a single field, the integer num_prosp, for a phone lookup.
Namespace UAUApi.Models.Prospect
Public Class ConsultarTelefonePorProspectRequest
    Public Property num_prosp As Integer
End Class
End Namespace

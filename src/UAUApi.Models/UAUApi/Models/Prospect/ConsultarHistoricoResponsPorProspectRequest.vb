' Request that pairs num_prosp with codpes_respons, both integers, for a history query.
Namespace UAUApi.Models.Prospect
Public Class ConsultarHistoricoResponsPorProspectRequest
    Public Property num_prosp As Integer
    Public Property codpes_respons As Integer
End Class
End Namespace

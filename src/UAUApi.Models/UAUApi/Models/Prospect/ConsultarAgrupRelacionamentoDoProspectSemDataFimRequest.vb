' Holds three integer keys for one request: num_prosp, num_grlc and num_pgr.
Namespace UAUApi.Models.Prospect
Public Class ConsultarAgrupRelacionamentoDoProspectSemDataFimRequest

    Public Property num_prosp As Integer
    Public Property num_grlc As Integer
    Public Property num_pgr As Integer

End Class
End Namespace

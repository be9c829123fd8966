' Search parameters: nome_pes text, a Short tipo_pes and the integer num_prosp.
Namespace UAUApi.Models.Prospect
Public Class ConsultarPessoasPorProspectRequest
    Public Property nome_pes As String
    Public Property tipo_pes As Short
    Public Property num_prosp As Integer
End Class
End Namespace

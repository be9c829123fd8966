' Carries five integer keys and no other fields: num_prosp, num_grlc, num_pgr, num_rlc and
' num_acomp.
Namespace UAUApi.Models.Prospect
Public Class ConsultarComentarioAcompanhamentoPorChaveOrdenadoPorDataRequest

    Public Property num_prosp As Integer
    Public Property num_grlc As Integer
    Public Property num_pgr As Integer
    Public Property num_rlc As Integer
    Public Property num_acomp As Integer

End Class
End Namespace

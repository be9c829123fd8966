' Holds five integer keys, num_prosp, num_grlc, num_pgr, num_rlc and num_acomp, matching
' ConsultarComentarioAcompanhamentoPorChaveOrdenadoPorDataRequest field for field.
Namespace UAUApi.Models.Prospect
Public Class VerificaComentariosNoAcompanhamentoRequest

    Public Property num_prosp As Integer
    Public Property num_grlc As Integer
    Public Property num_pgr As Integer
    Public Property num_rlc As Integer
    Public Property num_acomp As Integer

End Class
End Namespace

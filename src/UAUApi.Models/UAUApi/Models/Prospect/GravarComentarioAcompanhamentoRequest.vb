' Carries the five integer keys num_prosp through num_acomp, plus the comentario and usuario
' strings, in one request.
Namespace UAUApi.Models.Prospect
Public Class GravarComentarioAcompanhamentoRequest

    Public Property num_prosp As Integer
    Public Property num_grlc As Integer
    Public Property num_pgr As Integer
    Public Property num_rlc As Integer
    Public Property num_acomp As Integer
    Public Property comentario As String
    Public Property usuario As String

End Class
End Namespace

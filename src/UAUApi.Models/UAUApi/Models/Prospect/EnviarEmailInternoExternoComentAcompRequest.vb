' Carries the five integer keys num_prosp through num_acomp, together with a login string, all as
' plain settable properties.
Namespace UAUApi.Models.Prospect
Public Class EnviarEmailInternoExternoComentAcompRequest

    Public Property num_prosp As Integer
    Public Property num_grlc As Integer
    Public Property num_pgr As Integer
    Public Property num_rlc As Integer
    Public Property num_acomp As Integer
    Public Property login As String

End Class
End Namespace

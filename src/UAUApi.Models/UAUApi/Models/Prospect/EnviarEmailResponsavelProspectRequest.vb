' Holds an integer acao, the keys num_ppt, num_ppa, num_grlc_ppa, num_pgr_ppa and num_rlc_ppa, and
' the usr_login string.
Namespace UAUApi.Models.Prospect
Public Class EnviarEmailResponsavelProspectRequest

    Public Property acao As Integer
    Public Property num_ppt As Integer
    Public Property num_ppa As Integer
    Public Property num_grlc_ppa As Integer
    Public Property num_pgr_ppa As Integer
    Public Property num_rlc_ppa As Integer
    Public Property usr_login As String

End Class
End Namespace

' Carries five integer keys, num_prosp, numgruporelac_prosp, num_relac, num_acomp and
' numgrupo_relac, each 0 when unset.
Namespace UAUApi.Models.Prospect
Public Class GerenciarExclusaoAgrupRelacionamentoDoProspectRequest

    Public Property num_prosp As Integer
    Public Property numgruporelac_prosp As Integer
    Public Property num_relac As Integer
    Public Property num_acomp As Integer
    Public Property numgrupo_relac As Integer

End Class
End Namespace

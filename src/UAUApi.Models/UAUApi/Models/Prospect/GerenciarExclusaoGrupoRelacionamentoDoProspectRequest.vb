' Has the same five integer properties, with the same names, as
' GerenciarExclusaoAgrupRelacionamentoDoProspectRequest, and each defaults to 0.
Namespace UAUApi.Models.Prospect
Public Class GerenciarExclusaoGrupoRelacionamentoDoProspectRequest

    Public Property num_prosp As Integer
    Public Property numgruporelac_prosp As Integer
    Public Property num_relac As Integer
    Public Property num_acomp As Integer
    Public Property numgrupo_relac As Integer

End Class
End Namespace

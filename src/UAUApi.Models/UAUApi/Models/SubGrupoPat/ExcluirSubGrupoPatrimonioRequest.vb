' Carries only the code of the patrimony subgroup to delete.
Namespace UAUApi.Models.SubGrupoPat
Public Class ExcluirSubGrupoPatrimonioRequest
    Public Property codigosubgrupo_pat As Integer
End Class
End Namespace

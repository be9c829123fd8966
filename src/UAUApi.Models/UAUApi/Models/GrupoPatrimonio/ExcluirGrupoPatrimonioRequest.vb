' Carries only the integer code of the group to delete.
Namespace UAUApi.Models.GrupoPatrimonio

    Public Class ExcluirGrupoPatrimonioRequest
        Public Property codigogrupo_pat As Integer
    End Class
End Namespace

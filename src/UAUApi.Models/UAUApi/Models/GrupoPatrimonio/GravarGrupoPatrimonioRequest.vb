' Pairs an EnumPermissaoUAU operation type with the GrupoPatrimonio data to save.
Namespace UAUApi.Models.GrupoPatrimonio

    Public Class GravarGrupoPatrimonioRequest
        Public Property tipo_operacao As EnumPermissaoUAU
        Public Property infogrupo_pat As GrupoPatrimonio
    End Class
End Namespace

' Pairs an EnumPermissaoUAU operation type with the SubGrupoPatrimonio record to save.
Imports UAUApi

Namespace UAUApi.Models.SubGrupoPat
Public Class GravarSubGrupoPatrimonioRequest
    Public Property tipo_operacao As EnumPermissaoUAU
    Public Property infosubgrupo_pat As SubGrupoPatrimonio
End Class
End Namespace

' Holds the ConsultarPor mode and search text for a patrimony subgroup query.
Imports UAUApi

Namespace UAUApi.Models.SubGrupoPat
Public Class ConsultarSubGrupoPatrimonioRequest
    Public Property consultar_por As ConsultarPor
    Public Property filtro_pesquisa As String
End Class
End Namespace

' Pairs a ConsultarPor selector with free text used as the search filter.
Namespace UAUApi.Models.GrupoPatrimonio

    Public Class ConsultarGrupoPatrimonioRequest
        Public Property consultar_por As ConsultarPor
        Public Property filtro_pesquisa As String
    End Class
End Namespace

' Combines an EnumAtInatGrupoRelacionamento filter with description text for the group search.
Namespace UAUApi.Models.GrupoRelacionamento

    Public Class ConsultarGrupoRelacionamentoRequest
        Public Property enumatinatgrupo_rel As EnumAtInatGrupoRelacionamento
        Public Property descricao As String
    End Class
End Namespace

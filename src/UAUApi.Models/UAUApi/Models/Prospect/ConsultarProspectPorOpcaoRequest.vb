' Request model pairing an EnumOpcaoConsProsp option with free filter text, plus an
' EnumOpcaoConsTodosProsp option and a prospect code held as a string.
Namespace UAUApi.Models.Prospect
Public Class ConsultarProspectPorOpcaoRequest
    Public Property enumopcons_prosp As EnumOpcaoConsProsp
    Public Property conteudo_filtro As String
    Public Property enumopconstodos_prosp As EnumOpcaoConsTodosProsp
    Public Property codigo_prospect As String
End Class
End Namespace

' Filter and paging parameters for a prospect search. Three enums choose the option, the view and
' the search field, and valor_pesquisar holds the search text. qtd_registros sets the page size
' and num_pagina sets the page number.
Namespace UAUApi.Models.Prospect
Public Class ConsultarProspectsComFiltroEPaginacaoRequest
    Public Property enum_opcao As EnumOpcaoConsProsp
    Public Property enumop_visao As EnumVisaoProsp
    Public Property enumbuscar_por As EnumBuscarPor
    Public Property sem_responsavel As Boolean
    Public Property uf_prosp As String
    Public Property cod_responsavel As String
    Public Property valor_pesquisar As String
    ''' <summary>
    ''' qtd_registros is a Short, so the page size can be at most 32767.
    ''' </summary>
    Public Property qtd_registros As Short
    Public Property num_pagina As Integer
    Public Property total_registros As String
    Public Property order_by As String
    Public Property todos_prospect As Boolean
End Class
End Namespace

' Request body that carries a person code for a query by categories.
Namespace UAUApi.Models.Atendimento
Public Class ConsultarAtendimentoPorCategoriasUauWebRequest
    Public Property codigo_pessoa As Integer
End Class
End Namespace

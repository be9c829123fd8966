' Query filters made up of a Short codigo_empresa, a string codigo_obra and a string status.
Namespace UAUApi.Models.DiarioObra
Public Class ConsultarDadosDiariosDeObraRequest
    Public Property codigo_empresa() As Short
    Public Property codigo_obra() As String
    Public Property status() As String
End Class
End Namespace

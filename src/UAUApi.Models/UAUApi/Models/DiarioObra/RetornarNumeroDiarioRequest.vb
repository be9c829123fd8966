' Request that combines a Short codigo_empresa, a string codigo_obra and a Date data_diario.
Namespace UAUApi.Models.DiarioObra
Public Class RetornarNumeroDiarioRequest
    Public Property codigo_empresa() As Short
    Public Property codigo_obra() As String
    Public Property data_diario() As Date
End Class
End Namespace

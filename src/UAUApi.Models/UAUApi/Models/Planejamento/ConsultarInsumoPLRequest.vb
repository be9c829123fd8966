' Request data giving a company, an obra and a reference month, plus search text and page fields.
' No defaults or range checks are applied to these fields.
Namespace UAUApi.Models.Planejamento
Public Class ConsultarInsumoPLRequest

    Public Property Empresa As Integer

    Public Property Obra As String

    Public Property MesReferencia As DateTime

    Public Property SearchText As String

    Public Property Page As Integer

    Public Property PageSize As Integer

End Class
End Namespace

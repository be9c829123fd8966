' Request data giving a company, an obra and a reference month.
Namespace UAUApi.Models.Planejamento
Public Class ConsultarInsumoMesPLRequest

    Public Property Empresa As Integer

    Public Property Obra As String

    Public Property MesReferencia As DateTime

End Class
End Namespace

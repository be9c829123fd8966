' Request data identifying a company and an obra, and nothing else.
Namespace UAUApi.Models.Planejamento
Public Class ConsultarMesPLObraRequest

    Public Property Empresa As Integer

    Public Property Obra As String

End Class
End Namespace

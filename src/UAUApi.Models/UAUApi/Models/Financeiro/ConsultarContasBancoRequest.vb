' Adds an Integer bank code to the company list and user name, and empresas starts empty.
Namespace UAUApi.Models.Financeiro
    Public Class ConsultarContasBancoRequest
        Public Property empresas As List(Of Integer) = New List(Of Integer)
        Public Property usuarioLogado As String
        Public Property codBanco As Integer
    End Class
End Namespace

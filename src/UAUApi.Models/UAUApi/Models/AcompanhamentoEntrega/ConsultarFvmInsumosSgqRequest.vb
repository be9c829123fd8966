' Carries integer empresa plus string obra and origem as request fields.
Namespace UAUApi.Models.AcompanhamentoEntrega
Public Class ConsultarFvmInsumosSgqRequest
    Public Property empresa As Integer
    Public Property obra As String
    Public Property origem As String    
End Class
End Namespace

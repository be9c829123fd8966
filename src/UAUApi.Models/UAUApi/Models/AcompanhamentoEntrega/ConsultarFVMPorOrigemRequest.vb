' Groups an integer empresa with string obra and origem values.
Namespace UAUApi.Models.AcompanhamentoEntrega
Public Class ConsultarFVMPorOrigemRequest
    Public Property empresa As Integer
    Public Property obra As String
    Public Property origem As String 
End Class
End Namespace

' Identifies one record by integer empresa and num_fvm plus string obra and insumo.
Namespace UAUApi.Models.AcompanhamentoEntrega
Public Class ConsultarFvmPorChaveRequest
    Public Property empresa As Integer
    Public Property obra As String
    Public Property insumo As String
    Public Property num_fvm As Integer
End Class
End Namespace

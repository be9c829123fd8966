' Holds obra and an Int16 empresa as plain properties.
Namespace UAUApi.Models.AcompContratos
Public Class ConsultarObraPorChaveRequest
    Public Property obra As String
    Public Property empresa As Int16
End Class
End Namespace

' Holds empresa as Int16 and obra as a string, nothing more.
Namespace UAUApi.Models.AcompContratos
Public Class PeriodoObraRequest
    Public Property empresa As Int16
    Public Property obra As String
End Class
End Namespace

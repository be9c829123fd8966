' Pairs an Int16 r_emp with a string obra as plain properties.
Namespace UAUApi.Models.AcompContratos
Public Class BuscarObraFiscalRequest
    Public Property r_emp As Int16
    Public Property obra As String
End Class
End Namespace

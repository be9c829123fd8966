' Pairs an Int16 r_emp with a string usr as plain properties.
Namespace UAUApi.Models.AcompContratos
Public Class BuscarObrasRequest
    Public Property r_emp As Int16
    Public Property usr As String
End Class
End Namespace

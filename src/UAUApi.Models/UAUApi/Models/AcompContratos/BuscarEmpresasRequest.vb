' Holds a single string property, usr, with no behaviour of its own.
Namespace UAUApi.Models.AcompContratos
Public Class BuscarEmpresasRequest
    Public Property usr As String
End Class
End Namespace

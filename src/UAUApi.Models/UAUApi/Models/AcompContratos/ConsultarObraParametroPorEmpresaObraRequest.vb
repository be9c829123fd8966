' Pairs empresa with obra. Here empresa is Int32, unlike the Int16 used elsewhere.
Namespace UAUApi.Models.AcompContratos
Public Class ConsultarObraParametroPorEmpresaObraRequest
    Public Property empresa As Int32
    Public Property obra As String
End Class
End Namespace

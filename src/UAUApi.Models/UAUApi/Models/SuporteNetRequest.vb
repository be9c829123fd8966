' Nests the request type for a configuration query, which holds just an empresa code.
Namespace UAUApi.Models
Public Class SuporteNetRequest
    Public Class ConsultarConfiguracaoRequest
        Public Property empresa As Integer
    End Class
End Class
End Namespace

' Carries a single empresa code, the only input of a location query.
Namespace UAUApi.Models.Shopping
Public Class ConsultarLocalizacaoRequest
    Public Property empresa As Integer
End Class
End Namespace

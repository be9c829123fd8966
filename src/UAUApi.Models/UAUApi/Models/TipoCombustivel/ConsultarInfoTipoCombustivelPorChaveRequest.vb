' Request payload holding one codigotipo_comb string key, with no validation.
Namespace UAUApi.Models.TipoCombustivel
Public Class ConsultarInfoTipoCombustivelPorChaveRequest
    Public Property codigotipo_comb As String
End Class
End Namespace

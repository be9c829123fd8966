' Request payload with one codigotipo_comb string, matching
' ConsultarInfoTipoCombustivelPorChaveRequest.
Namespace UAUApi.Models.TipoCombustivel
Public Class ConsultarTipoCombustivelPorChaveRequest
    Public Property codigotipo_comb As String
End Class
End Namespace

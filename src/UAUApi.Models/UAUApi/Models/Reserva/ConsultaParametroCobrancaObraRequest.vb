' Request payload: empresa and obra plus an EnumParamObra value from the ChavePix app services.
Imports UAU.ChavePix.AppServices

Namespace UAUApi.Models.Reserva
Public Class ConsultaParametroCobrancaObraRequest
    Public Property empresa As Integer
    Public Property obra As String
    Public Property enumparam_obra As EnumParamObra
End Class
End Namespace

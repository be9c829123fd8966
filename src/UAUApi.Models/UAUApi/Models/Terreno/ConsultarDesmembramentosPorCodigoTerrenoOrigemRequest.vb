' Carries the origin terreno code used to list its subdivisions.
Namespace UAUApi.Models.Terreno
Public Class ConsultarDesmembramentosPorCodigoTerrenoOrigemRequest
    Public Property codigoterreno_orig As String
End Class
End Namespace

' Request with an Integer codigo, a Date range from periodo_de to periodo_ate, and an Integer
' operador.
Namespace UAUApi.Models.DiarioEquipamento
Public Class ConsultarDadosPorCodigoEPeriodoRequest
    Public Property codigo() As Integer
    Public Property periodo_de() As Date
    Public Property periodo_ate() As Date
    Public Property operador() As Integer
End Class
End Namespace

' Request for the CCorrente query: user, company, bank and account-type strings plus an
' EnumStatusAtivoInativoFiltro value.
Namespace UAUApi.Models.Reserva
Public Class ConsultarCCorrenteRequest
    Public Property usuario As String
    Public Property empresas As String
    Public Property bancos As String
    Public Property tipos_conta As String
    Public Property enum_ativo As EnumStatusAtivoInativoFiltro
End Class
End Namespace

' Carries a query's filters: a status, lista_titular and listaemp_obr strings, and usuario_logado.
Namespace UAUApi.Models.IntegracaoSPC
Public Class ConsultarParcelasTitularEnviadasSPCRequest
    Public Property status As EnumStatusAtivoInativoFiltro
    Public Property lista_titular As String
    Public Property listaemp_obr As String
    Public Property usuario_logado As String
End Class
End Namespace

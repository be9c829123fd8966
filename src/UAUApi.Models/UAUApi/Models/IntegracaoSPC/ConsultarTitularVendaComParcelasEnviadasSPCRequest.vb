' Holds one filter, a status of type EnumStatusAtivoInativoFiltro.
Namespace UAUApi.Models.IntegracaoSPC
Public Class ConsultarTitularVendaComParcelasEnviadasSPCRequest
    Public Property status As EnumStatusAtivoInativoFiltro
End Class

End Namespace

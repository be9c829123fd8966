' Holds a query's filters: a status, lista_titular and listaemp_obr strings, and four Boolean
' flags, each False when the caller leaves it unset.
Namespace UAUApi.Models.IntegracaoSPC
Public Class ConsultarParcelasTitularRemessaExcluirSPCRequest
    Public Property status As EnumStatusAtivoInativoFiltro
    Public Property filtrar_portitular_principal As Boolean
    Public Property filtrarpor_avalista As Boolean
    Public Property lista_titular As String
    Public Property listaemp_obr As String
    Public Property filtrarso_recebidas As Boolean
    Public Property naofiltrar_recebidas_parcial As Boolean


End Class
End Namespace

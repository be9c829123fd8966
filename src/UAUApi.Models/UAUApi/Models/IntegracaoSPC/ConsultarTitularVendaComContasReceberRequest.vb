' Holds two filters: a Boolean flag and a listaemp_obr string.
Namespace UAUApi.Models.IntegracaoSPC
Public Class ConsultarTitularVendaComContasReceberRequest
    Public Property filtrar_portitular_principal As Boolean
    Public Property listaemp_obr As String

End Class
End Namespace

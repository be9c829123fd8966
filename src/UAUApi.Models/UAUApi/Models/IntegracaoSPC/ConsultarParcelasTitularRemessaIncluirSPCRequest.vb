' Holds a query's filters: five Short thresholds, lista_titular and listaemp_obr strings, and two
' Boolean flags, all zero or False when left unset.
Namespace UAUApi.Models.IntegracaoSPC
Public Class ConsultarParcelasTitularRemessaIncluirSPCRequest
    Public Property atrasonoumais_dias As Short
    Public Property atrasonandias_inicio As Short
    Public Property atrasonandias_fim As Short
    Public Property maioratrason_dias As Short
    Public Property qtdeparcelas_atrasadas As Short
    Public Property filtrar_portitular_principal As Boolean
    Public Property lista_titular As String
    Public Property listaemp_obr As String
    Public Property naobuscar_custas As Boolean
End Class
End Namespace

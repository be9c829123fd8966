' Flat row pairing a requested input with its composition, planning month and totals. Codes stay
' strings, while the three totals use Decimal.
Namespace UAUApi.Models.Planejamento
Public Class InsumoSolicitadoAprovacaoPlanejamento

    Public Property EmpObra As String
    Public Property Produto As String
    Public Property Contrato As String
    Public Property ItemPl As String
    Public Property Composicao As String
    Public Property DescComposicao As String
    Public Property Insumo As String
    Public Property DescInsumo As String
    ''' <summary>
    ''' Holds a Date, unlike the string MesPl in SaldoSIPlanejada. When unset it holds the default
    ''' Date value.
    ''' </summary>
    Public Property MesPL As Date
    Public Property TotalPlanejadoMes As Decimal
    Public Property TotalPlanejadoObra As Decimal
    Public Property TotalSolicitado As Decimal
    Public Property Num_sap As Integer
    Public Property Num_isap As Integer


End Class
End Namespace

' Adds a tipobusca_meses value of type EnumTipoBuscaMeses to the empresa and obra pair.
Namespace UAUApi.Models.AcompContratos
Public Class PeriodoObraPorTipoRequest
    Public Property empresa As Int16
    Public Property obra As String
    Public Property tipobusca_meses As EnumTipoBuscaMeses
End Class
End Namespace

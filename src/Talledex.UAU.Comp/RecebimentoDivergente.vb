' Groups the settings for a payment that differs from the amount due: three type codes as strings,
' and minimum and maximum bounds given both as values and as percentages. The class checks
' nothing, neither that each minimum stays below its maximum nor which member of each pair is
' filled.
Imports Talledex.UAU.BoletoRegistroOnLine.Registros

<ComClass()>
Public Class RecebimentoDivergente
    Implements [Interface].IRecebimentoDivergente

#Region " ATRIBUTOS "

    Public Property TipoCobranca As String Implements [Interface].IRecebimentoDivergente.TipoCobranca
    Public Property TipoAutorizacao As String Implements [Interface].IRecebimentoDivergente.TipoAutorizacao
    Public Property TipoValorPercentual As String Implements [Interface].IRecebimentoDivergente.TipoValorPercentual
    Public Property ValorMinimo As Double Implements [Interface].IRecebimentoDivergente.ValorMinimo
    Public Property PercentualMinimo As Double Implements [Interface].IRecebimentoDivergente.PercentualMinimo
    Public Property ValorMaximo As Double Implements [Interface].IRecebimentoDivergente.ValorMaximo
    Public Property PercentualMaximo As Double Implements [Interface].IRecebimentoDivergente.PercentualMaximo

#End Region

#Region " MÉTODOS "

    Public Sub Dispose() Implements [Interface].IRecebimentoDivergente.Dispose
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class

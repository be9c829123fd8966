Imports Newtonsoft.Json.Converters
Imports UAU.Cobranca.Rule.Models

Namespace UAUApi.Models.Venda
  ''' <summary>
  ''' One item of a sale: product, customization, price, quantity and commission. Dispose releases
  ''' nothing. It only sets the flag, so later calls have no effect.
  ''' </summary>
  Public Class ItemDaVenda
    Implements IDisposable

    ' Flag para detectar chamadas redundantes
    Private disposed As Boolean = False

    ' Este método Dispose controla a liberação dos recursos
    Protected Overridable Sub Dispose(disposing As Boolean)
      If Not disposed Then
        If disposing Then
          ' Liberar recursos gerenciados aqui
          disposed = True
        End If
      End If
    End Sub

    ' O método público Dispose é chamado para liberar os recursos manualmente
    Public Sub Dispose() Implements IDisposable.Dispose
      Dispose(True)
      GC.SuppressFinalize(Me)  ' Evita que o finalizador seja chamado, já que o objeto foi descartado manualmente
    End Sub

    Public Property CodigoProduto As Integer
    Public Property CodigoPersonalizacao As Integer
    ''' <summary>
    ''' Price and quantity are Decimal, but PercentualDoItem is Double, so that share carries binary
    ''' floating-point rounding.
    ''' </summary>
    Public Property Preco As Decimal
    Public Property Quantidade As Decimal
    Public Property Contrato() As Integer
    Public Property ValorComissaoDireta() As Decimal
    Public Property PercentualComissao() As Decimal
    Public Property PercentualDoItem() As Double
    Public Property NumeroItem As String

  End Class

End Namespace

Imports System.Runtime.InteropServices
Imports Newtonsoft.Json.Converters

Namespace UAUApi.Models.Venda

  ''' <summary>
  ''' Parameters of one installment series of a sale. ComVisible(False) keeps this type hidden from
  ''' COM even when the assembly is COM-visible.
  ''' </summary>
  <ComVisible(False)>
  Public Class ParametrosDaVenda
    Implements IDisposable

    ' Flag para detectar chamadas redundantes
    Private disposed As Boolean = False

    ' Este método Dispose controla a liberação dos recursos
    Protected Overridable Sub Dispose(disposing As Boolean)
      ' Dispose releases nothing. Once the flag is set, repeated calls return without effect.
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

    Public Property Numero() As Integer
    Public Property Tipo() As String
    Public Property QuantidadeDeParcelas() As Integer
    ''' <summary>
    ''' Valor is Double, unlike the Decimal prices in ItemDaVenda, so amounts here are subject to
    ''' floating-point rounding.
    ''' </summary>
    Public Property Valor As Double
    Public Property TaxaPrimeiroJuros() As Double
    Public Property Frequencia() As String
    Public Property Reajuste() As String

    Public Property Amortizacao() As EnumeradoresVenda.TipoDeAmortizacao
    Public Property ReferenciaAmortizacao() As EnumeradoresVenda.ReferenciaDeAmortizacao
    ''' <summary>
    ''' Nullable dates: Nothing means the date was not given, as opposed to a default DateTime.
    ''' </summary>
    Public Property DataPrimeiraParcela() As DateTime?
    Public Property DataPrimeiroJuros() As DateTime?
    Public Property DataDeReajuste() As DateTime?
    Public Property CobrarJurosPrimeiroPeriodo() As EnumeradoresVenda.SimNao
    Public Property PercentualSegundoJuros() As Double
    Public Property DataSegundoJuros() As DateTime?
    Public Property DiasDeCarenciaJurosPorAtraso() As Short
    Public Property DiasDeCarenciaCorrecaoPorAtraso() As String
    Public Property CobrarJurosProRata() As Boolean
    Public Property CobrarJurosProRataNoPrimeiroMes() As Boolean

  End Class

End Namespace

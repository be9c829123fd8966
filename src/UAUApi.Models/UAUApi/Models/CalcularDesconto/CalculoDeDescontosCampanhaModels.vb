' Holds the data shapes for campaign discount calculation and contains no logic.
' CampanhaVendaRequest names a sale by Empresa, Obra, Venda and DataCalculo. CampanhaVenda owns a
' list of CampanhaAliquota bands, each with FaixaInicio to FaixaFinal and DoMes to AteMes ranges
' and a Porcentagem. ParcelasCalculadasCampanhaRequest pairs one CampanhaVenda with its
' ParcelaCalculadaCampanha entries.
Imports System.ComponentModel.DataAnnotations


Namespace UAUApi.Models.CalcularDesconto
    Public Class CampanhaAliquota

        Public Property FaixaInicio As Integer
        Public Property FaixaFinal As Integer
        Public Property TipoAliquota As Byte
        Public Property AteHabitese As Boolean
        Public Property Porcentagem As Decimal
        Public Property TipoObra As Byte
        ''' <summary>
        ''' Declared without As, so its type is Object and it accepts any value.
        ''' </summary>
        Public Property TipoDesconto
        Public Property Faixa As Integer
        Public Property DoMes As Integer
        Public Property AteMes As Integer
    End Class

    Public Class CampanhaVenda
        Public Property Numero As Integer
        Public Property Empresa As Short
        Public Property Obra As String
        Public Property Venda As Integer
        Public Property TipoObraVenda As Byte
        Public Property TotalParaQuitacao As Integer
        Public Property QuantidadeMinima As Short
        Public Property TiposParcelasPermitidos As String
        Public Property ValorMinimo As Decimal
        Public Property TipoFaixa As Integer
        ''' <summary>
        ''' Created with the instance, so Aliquotas starts empty rather than Nothing.
        ''' </summary>
        Public Property Aliquotas As List(Of CampanhaAliquota) = New List(Of CampanhaAliquota)
    End Class
End Namespace


Namespace UAUApi.Models.CalcularDesconto
    Public Class CampanhaVendaRequest

        ''' <summary>
        ''' Required only rejects Nothing or empty text, so only Obra can fail; value-type members
        ''' pass with 0 or the default date.
        ''' </summary>
        <Required>
        Public Property Empresa As Integer
        <Required>
        Public Property Obra As String
        <Required>
        Public Property Venda As Integer
        <Required>
        Public Property DataCalculo As DateTime
    End Class

    Public Class ParcelaCalculadaCampanha
        Public Property Empresa As Integer
        Public Property Obra As String
        Public Property Venda As Integer
        Public Property Numero As Integer
        Public Property NumeroGeral As Integer
        Public Property Tipo As String
        Public Property DataVencimento As Date
        Public Property DataProrrogacao As Date
        Public Property ValorCorrigido As Decimal
        Public Property DesconsiderarQuitacao As Boolean
        Public Property DataInicioJuros As Date
        Public Property ValorDescontoCalculado As Decimal

    End Class
    Public Class ParcelasCalculadasCampanhaRequest
        ''' <summary>
        ''' Both As New members start as empty objects, never Nothing unless reassigned.
        ''' </summary>
        Public Property CampanhaDeDesconto As New CampanhaVenda
        Public Property ParcelasCalculadas As New List(Of ParcelaCalculadaCampanha)
        Public Property DataCalculo As DateTime
    End Class
End Namespace

' Plain property containers with no behaviour of their own. Every class except the last carries an
' integer numModeloVenda, the only field they share, which ties each row to one model number.
' ConsultarDadosModeloVenda just holds one ModeloVenda instance. Nothing here validates or
' computes, so any rule on these values is kept by the code that fills or reads them.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation

Namespace UAUApi.Models.ModeloVenda

    ''' <summary>
    ''' Non-nullable numeric fields read as 0 when not set. The nullable ones (Byte?, Boolean?,
    ''' DateTime?, Double?) stay Nothing, so only for those can a caller tell an absent value from
    ''' zero.
    ''' </summary>
    Public Class ModVenParcela
        Property numModeloVenda As Integer
        Property numParcela As Integer
        Property tipoParcela As String
        Property qtdParcela As Integer
        Property reajusteParcela As String
        Property planoIdxParcela As Integer
        Property jurosParcela As Double
        Property amortizacaoParcela As Short
        ''' <summary>
        ''' Like the other Byte? fields, this accepts any value from 0 to 255; nothing here limits
        ''' it to 0 or 1.
        ''' </summary>
        Property possuiCorrecaoParcela As Byte?
        Property frequenciaParcela As String
        Property porcentagemParcela As Double
        Property dtJurosComJurosParcela As Byte?
        Property dataParcela As DateTime?
        Property buscaDtContratoParcela As Byte?
        Property dataReajusteParcela As DateTime?
        Property buscaDtReajusteContrato As Byte?
        Property tipoValorParcela As Boolean?
        Property qtdParcelaCalculado As Boolean?
        Property dataJurosParcela As DateTime?
        Property buscaDtJurosContrato As Byte?
        Property porcSegundoJuros As Double?
        Property dataSegundoJuros As DateTime?
        Property diasCarenciaJurosMulta As Short
        Property diasCarenciaAtrasoCorrecao As Short
        Property cobrarJurosProRata As Short
        Property qtdDifMesesReajusteContrato As Integer
        Property qtdDifMesesJurosContrato As Integer
        Property qtdDifMesesContrato As Integer
        Property cobrarJurosProRataPrimeiroMes As Boolean?
        Property competenciaParcela As Byte?
        Property tipoParcelamentoContrato As Byte?
        Property tipoCusta As Integer?
        Property origemCusta As Byte?
        Property cobrarMulta As Byte?
        Property cobrarJurosAtraso As Byte?
        Property cobrarTaxaAdm As Byte?
        Property cobrarImposto As Byte?
        Property cobrarCorrecao As Byte?
        Property cobrarCpmf As Byte?
        Property repassarLocador As Byte?
        Property beginEndParcela As Short
    End Class

    ''' <summary>
    ''' valorSeguro is a non-nullable Double, so an unset value reads as 0 rather than Nothing.
    ''' </summary>
    Public Class ModeloVendaSeguro
        Property numModeloVenda As Integer
        Property tipoSeguro As Byte?
        Property taxaSaldoDevedor As Boolean?
        Property valorSeguro As Double
        Property usuario As String
        Property data As Date?
        Property codCap As String

    End Class

    Public Class ModeloVendaImposto
        Property numModeloVenda As Integer
        Property codDesconto As String
        Property codCap As String
    End Class

    Public Class ModVenPlanoIdx
        Property numModeloVenda As Integer
        Property numPlanoIdx As Integer
        Property codPlanoIdx As String
        Property buscaDataContrato As Byte?
        Property data As Date?
        Property difQtdMesDataContrato As Integer

    End Class

    Public Class ModVenCap
        Property numModeloVenda As Integer
        Property tipoCap As Byte?
        Property tipoParcelamento As Byte?
        Property codCap As String

    End Class

    ''' <summary>
    ''' empresa is a Short, so it holds only -32768 to 32767, and a larger value cannot be stored
    ''' here.
    ''' </summary>
    Public Class ModVenObr
        Property numModeloVenda As Integer
        Property empresa As Short
        Property obra As String
        Property usuario As String
        Property data As Date?
        Property observacao As String
        Property tipo As Boolean?

    End Class

    ''' <summary>
    ''' The single property starts as Nothing until a ModeloVenda is assigned, so readers must allow
    ''' for an empty wrapper.
    ''' </summary>
    Public Class ConsultarDadosModeloVenda
        Property modeloVenda As ModeloVenda

    End Class

End Namespace

Namespace DTOs
<ComClass()> _
Public Class DTOPopupParametros
    Implements IDisposable

    ''' <summary>
    ''' Numeric backing fields for the two properties that COM sees as strings.
    ''' </summary>
    Private _CobrarJurosPosChave As Short
    Private _Multa As Double

    Public Property GerarResiduo As Short
    Public Property PossuiReajusteAnual As Short
    Public Property PossuiCorrecaoProRata As Short
    Public Property AnteciparCorrecao As Short
    Public Property AnteciparCorrecaoProximoPeriodo As Short
    Public Property QuantidadeMesesRetroagirCorrecao As Integer
    Public Property PossuiCorrecaoPorAtraso As Short
    Public Property AnteciparJurosLinear As Short
    Public Property CobrarTaxaDeBoleto As Short
    Public Property ContinuarCobrandoJurosContratualAoAtrasarParcela As Short

    ''' <summary>
    ''' The setter converts with CShort. Text that is not numeric, or that falls outside -32768 to
    ''' 32767, throws, and a fraction is rounded. The getter returns the stored whole number, so
    ''' text read back can differ from text written.
    ''' </summary>
    Public Property CobrarJurosPosChave As String
        Get
            Return CStr(_CobrarJurosPosChave)
        End Get
        Set(value As String)
            _CobrarJurosPosChave = CShort(value)
        End Set
    End Property

    Public Property PeriodoDeReajuste As Integer
    Public Property ZerarCorrecaoNegativa As Short
    Public Property CorrecaoCrescente As Short
    Public Property CobrarCorrecaoMaisProrataMesRecebimento As Short
    Public Property CobrarJurosAnual As Short
    Public Property PeriodoCobrancaDeJuros As Integer

    ''' <summary>
    ''' CDbl and CStr both follow the current culture's decimal separator. A value written under one
    ''' culture may be read differently under another, and non-numeric text throws.
    ''' </summary>
    Public Property Multa As String
        Get
            Return CStr(_Multa)
        End Get
        Set(value As String)
            _Multa = CDbl(value)
        End Set
    End Property

    Public Property CobrarMultaFracionada As Short
    Public Property PercentualJurosAtraso As Double
    Public Property CarenciaAtraso As Integer
    Public Property DiasCarenciaCorrecaoPorAtraso As Integer
    Public Property CobrarJurosPorAtrasoMensal As Short
    ''' <summary>
    ''' Byte properties accept 0 to 255. A larger or negative value overflows on assignment.
    ''' </summary>
    Public Property TipoContrato As Byte
    Public Property TipoAmortizacao As Byte
    Public Property IndicePreObra As Byte
    Public Property IndicePosObra As Byte
    Public Property AplicacaoJuros As Byte
    Public Property JurosAnualPercent As Double

#Region "Membros IDisposable"

    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' Esse código é adicionado por Visual Basic para implementar corretamente o padrão descartável.
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' coloque aqui o código que libera recursos gerenciados.

            End If

            ' coloque aqui o código que libera recursos não gerenciados compartilhados.

        End If
        Me.disposedValue = True
    End Sub

    ' Esse código é adicionado por Visual Basic para implementar corretamente o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código.  Coloque o código de limpeza em Dispose(ByVal disposing As Boolean).
        Dispose(True)
    End Sub

#End Region
End Class
End Namespace

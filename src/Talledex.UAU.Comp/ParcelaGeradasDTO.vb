''' <summary>
''' Data holder for one generated installment, hidden from COM by ComVisible(False).
''' </summary>
<Runtime.InteropServices.ComVisible(False)>
Public Class ParcelaGeradasDTO

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Sets every property except Porcentagem, which stays at zero until it is assigned separately.
    ''' </summary>
    Public Sub New(NumeroParcela As Integer, Valor As Double, TipoParcela As String, QuantidadeParcela As Integer,
                   GrupoParcela As Integer, TipoValor As Integer)
        Me.NumeroParcela = NumeroParcela
        Me.Valor = Valor
        Me.TipoParcela = TipoParcela
        Me.QuantidadeParcela = QuantidadeParcela
        Me.GrupoParcela = GrupoParcela
        Me.TipoValor = TipoValor
    End Sub

    Property NumeroParcela As Integer
    Property Valor As Double
    Property TipoParcela As String
    Property QuantidadeParcela As Integer
    Property GrupoParcela As Integer

    Property TipoValor As Integer
    ''' <summary>
    ''' Porcentagem is a Decimal while Valor is a Double, so storing arithmetic on both back into
    ''' Porcentagem needs an explicit conversion under Option Strict.
    ''' </summary>
    Property Porcentagem As Decimal

End Class

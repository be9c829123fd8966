''' <summary>
''' Principal and interest of a received Price installment, as split by
''' RotinasCalcParcela.CalculoPrincJurosPriceRecebido.
''' </summary>
Public Class clsJurosPriceCalc
    Public dblPrincReal As Double
    Public dblJurosReal As Double
End Class

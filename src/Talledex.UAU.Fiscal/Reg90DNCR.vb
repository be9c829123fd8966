' Describes the layout of a record of type "90" as a set of LayoutRegistro field definitions,
' which the constructor builds. The fields are the record type, a line count and four value
' totals. Each field occupies a fixed, contiguous position range.
Imports Talledex.UAU.Comp
Public Class Reg90DNCR
    Implements IRegistroBase

    Public Property TipoReg As String Implements IRegistroBase.TipoReg
    Public Property Nivel As Integer Implements IRegistroBase.Nivel
    Public Property Tipo As LayoutRegistro
    Public Property TotalDeLinhas As LayoutRegistro
    Public Property TotalSevicos As LayoutRegistro
    Public Property TotalDeducoes As LayoutRegistro
    Public Property TotalDescontoCondicionados As LayoutRegistro
    Public Property TotalDescontoIncondicionados As LayoutRegistro

    Public Sub New()
        TipoReg = "90"
        ' For each field, the fifth argument equals the span of the last two; for example, 15 = 25
        ' - 11 + 1. Each span begins one past the previous field's end, so widening a field means
        ' shifting every later field. The sixth argument is 2 only for the value totals.
        Tipo = New LayoutRegistro(1, "Tipo", "Tipo de referência", True, 2, 0, 1, 2)
        TotalDeLinhas = New LayoutRegistro(2, "TotalLinhas", "Total de linha do detalhe do arquivo", True, 8, 0, 3, 10)
        TotalSevicos = New LayoutRegistro(3, "TotalSevicos", "Valor total dos serviçõs", True, 15, 2, 11, 25)
        TotalDeducoes = New LayoutRegistro(4, "TotalDeducoes", "Valor total das deduções", True, 15, 2, 26, 40)
        TotalDescontoCondicionados = New LayoutRegistro(5, "TotalDescontoCondicionados", "Valor total dos descontos condicionados", True, 15, 2, 41, 55)
        TotalDescontoIncondicionados = New LayoutRegistro(6, "TotalDescontoIncondicionados", "Valor total dos descontos incondicionados", True, 15, 2, 56, 70)

    End Sub
End Class

''' <summary>
''' Describes the fixed-width trailer record tagged TipoReg "09". After the one-column Tipo, it lays
''' out a 7-digit count of type 4 detail lines and two 15-column totals. The descriptions of those
''' totals say they sum the service and deduction values of the detail lines.
''' </summary>
Public Class RegTipo9
    Implements Comp.IRegistroBase

    Public Property Nivel As Integer Implements Comp.IRegistroBase.Nivel
    Public Property TipoReg As String Implements Comp.IRegistroBase.TipoReg

    Public Sub New()
        Me.TipoReg = "09"

        Me.Tipo = New Comp.LayoutRegistro(1, "Tipo", "Tipo", True, 1, 0, 1, 1, Comp.LayoutRegistro.TipoCampo.Numerico)

        ' The name argument here is "QtdeLinhasDetalhe", not the property name, and the totals
        ' likewise use "VlrTotal" names, so any lookup by field name must use these strings.
        Me.QuantidadeLinhasDetalhe = New Comp.LayoutRegistro(2, "QtdeLinhasDetalhe", "Nº linhas de detalhe (Tipo 4) no arquivo.", True, 7, 0, 2, 8, Comp.LayoutRegistro.TipoCampo.Numerico)

        Me.ValorTotalServicos = New Comp.LayoutRegistro(3, "VlrTotalServicos", "Soma dos valores dos SERVIÇOS das linhas de detalhe (Tipo 4)", True, 15, 2, 9, 23, Comp.LayoutRegistro.TipoCampo.Numerico)

        Me.ValorTotalDeducoes = New Comp.LayoutRegistro(4, "VlrTotalDeducoes", "Soma dos valores das DEDUÇÕES das linhas de detalhe (Tipo 4)", True, 15, 2, 24, 38, Comp.LayoutRegistro.TipoCampo.Numerico)

    End Sub

    Public Property Tipo As Comp.LayoutRegistro

    Public Property QuantidadeLinhasDetalhe As Comp.LayoutRegistro

    Public Property ValorTotalServicos As Comp.LayoutRegistro

    Public Property ValorTotalDeducoes As Comp.LayoutRegistro
End Class

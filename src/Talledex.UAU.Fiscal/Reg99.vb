''' <summary>
''' Describes the type 99 line as seven LayoutRegistro entries, contiguous over columns 1 to 29. It
''' keeps the six leading fields at the same columns as Reg00 and Reg10, then adds TotalLinhas.
''' </summary>
Public Class Reg99
    Implements Talledex.UAU.Comp.IRegistroBase

    ''' <summary>
    ''' Nivel is never assigned here, so it stays 0 unless a caller sets it.
    ''' </summary>
    Public property Nivel As Integer Implements Comp.IRegistroBase.Nivel

    ''' <summary>
    ''' The initializer runs before the constructor body, so the type code is "99" from construction
    ''' on.
    ''' </summary>
    Public property TipoReg As String = "99" Implements Comp.IRegistroBase.TipoReg

    Public Sub New()

        Tipo = New Talledex.UAU.Comp.LayoutRegistro(1, "Tipo", "Texto fixo contendo '00'", True, 2, 0, 1, 2, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
        IE = New Talledex.UAU.Comp.LayoutRegistro(2, "IE", "Inscrição estadual do estabelecimento", True, 13, 0, 3, 15, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
        Ano = New Talledex.UAU.Comp.LayoutRegistro(3, "Ano", "Ano de referência", True, 4, 0, 16, 19, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
        Mes = New Talledex.UAU.Comp.LayoutRegistro(4, "Mes", "Mês de referência", True, 2, 0, 20, 21, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
        DiaFinal = New Talledex.UAU.Comp.LayoutRegistro(5, "DiaFinal", "Dia final da referência", True, 2, 0, 22, 23, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
        DiaInicial = New Talledex.UAU.Comp.LayoutRegistro(6, "DiaInicial", "Dia inicial da referência", True, 2, 0, 24, 25, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
        ' TotalLinhas takes the four columns 26 to 29 (26 + 4 − 1), directly after DiaInicial ends
        ' at 25, and is the last field of the line.
        TotalLinhas = New Talledex.UAU.Comp.LayoutRegistro(7, "TotalLinhas", "Total de linhas da declaração", True, 4, 0, 26, 29, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
    End Sub
    Public Property Tipo As Comp.LayoutRegistro
    Public Property IE As Comp.LayoutRegistro
    Public Property Ano As Comp.LayoutRegistro
    Public Property Mes As Comp.LayoutRegistro
    Public Property DiaFinal As Comp.LayoutRegistro
    Public Property DiaInicial As Comp.LayoutRegistro
    Public Property TotalLinhas As Comp.LayoutRegistro
End Class

''' <summary>
''' Describes the type 10 line as nine LayoutRegistro entries built in the constructor and laid out
''' back to back over columns 1 to 45. The first six fields occupy the same columns 1 to 25 as in
''' Reg00 and Reg99. IDLinha, IDColuna and ValorDeclarado follow them and make up the rest of the
''' line.
''' </summary>
Public Class Reg10
    Implements Talledex.UAU.Comp.IRegistroBase

    ''' <summary>
    ''' Nivel is never assigned here, so it stays 0 unless a caller sets it.
    ''' </summary>
    Public property Nivel As Integer Implements Comp.IRegistroBase.Nivel

    Public property TipoReg As String = "10" Implements Comp.IRegistroBase.TipoReg

    Public Sub New()
        ' Tipo passes the Numerico kind here, while Reg00 and Reg99 declare the same columns 1 to
        ' 2 as Alfanumerico.
        Tipo = New Talledex.UAU.Comp.LayoutRegistro(1, "Tipo", "Tipo", True, 2, 0, 1, 2, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Numerico)
        IE = New Talledex.UAU.Comp.LayoutRegistro(2, "IE", "Inscrição estadual do estabelecimento", True, 13, 0, 3, 15, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
        Ano = New Talledex.UAU.Comp.LayoutRegistro(3, "Ano", "Ano de referência", True, 4, 0, 16, 19, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
        Mes = New Talledex.UAU.Comp.LayoutRegistro(4, "Mes", "Mês de referência", True, 2, 0, 20, 21, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
        DiaFinal = New Talledex.UAU.Comp.LayoutRegistro(5, "DiaFinal", "Dia final da referência", True, 2, 0, 22, 23, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
        DiaInicial = New Talledex.UAU.Comp.LayoutRegistro(6, "DiaInicial", "Dia inicial da referência", True, 2, 0, 24, 25, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
        ' IDLinha (26 to 28) and IDColuna (29 to 30) start right after DiaInicial ends at 25,
        ' keeping the end column at start plus length minus 1.
        IDLinha = New Talledex.UAU.Comp.LayoutRegistro(7, "IDLinha", "Identificação da linha", True, 3, 0, 26, 28, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
        IDColuna = New Talledex.UAU.Comp.LayoutRegistro(8, "IDColuna", "Identificação da coluna", True, 2, 0, 29, 30, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
        ' ValorDeclarado is the only entry in this file with 2 as the sixth argument instead of 0.
        ' Its 15 columns run from 31 to 45 (31 + 15 − 1), ending the line.
        ValorDeclarado = New Talledex.UAU.Comp.LayoutRegistro(9, "ValorDeclarado", "Valor declarado", True, 15, 2, 31, 45, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
    End Sub

    Public Property Tipo As Comp.LayoutRegistro
    Public Property IE As Comp.LayoutRegistro
    Public Property Ano As Comp.LayoutRegistro
    Public Property Mes As Comp.LayoutRegistro
    Public Property DiaFinal As Comp.LayoutRegistro
    Public Property DiaInicial As Comp.LayoutRegistro
    Public Property IDLinha As Comp.LayoutRegistro
    Public Property IDColuna As Comp.LayoutRegistro
    Public Property ValorDeclarado As Comp.LayoutRegistro
End Class

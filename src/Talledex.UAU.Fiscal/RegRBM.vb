' Defines the fixed-width layout of the monthly gross revenue record tagged "RBM": ten fields
' placed back to back across columns 1 to 360. Widths match their column spans, so resizing one
' field shifts all later ones.
Option Explicit On

Imports Talledex.UAU.Comp

Public Class RegRBM
    Implements IRegistroBase

    Public Property TipoReg As String Implements IRegistroBase.TipoReg

    Public Property Nivel As Integer Implements IRegistroBase.Nivel

    Public Property Tipo As LayoutRegistro
    Public Property NumSeqDeclaracao As LayoutRegistro
    Public Property MesReceitaBruta As LayoutRegistro
    Public Property RegimeMesReceitaBruta As LayoutRegistro
    Public Property ValReceitaBrutaEstab As LayoutRegistro
    Public Property ValReceitaBrutaEmp As LayoutRegistro
    Public Property ValReceitaBrutaSTEstab As LayoutRegistro
    Public Property ValReceitaBrutaSTEmp As LayoutRegistro
    Public Property Filler As LayoutRegistro
    Public Property NumLinha As LayoutRegistro

    Sub New()
        ' Nivel is not assigned, so it stays zero.
        TipoReg = "RBM"

        Tipo = New LayoutRegistro(1, "TipoRegistro", "Valor Fixo: 0500", True, 4, 0, 1, 4, LayoutRegistro.TipoCampo.Numerico)
        NumSeqDeclaracao = New LayoutRegistro(2, "NumSeqDeclaracao", "Valor Fixo: 000000000000001", True, 15, 0, 5, 19, LayoutRegistro.TipoCampo.Numerico)
        ' The month is kept as two alphanumeric positions, 20 to 21, not as a number.
        MesReceitaBruta = New LayoutRegistro(3, "MesReceitaBruta", "Mês da Receita Bruta", True, 2, 0, 20, 21, LayoutRegistro.TipoCampo.Alfanumerico)
        RegimeMesReceitaBruta = New LayoutRegistro(4, "RegimeMesReceitaBruta", "N = Normal, Estimativa e Outros; S = Simples Nacional", True, 1, 0, 22, 22, LayoutRegistro.TipoCampo.Alfanumerico)
        ' The four amounts are each 15 wide with 2 decimal places, filling columns 23 to 82 in
        ' 15-position steps: 23–37, 38–52, 53–67 and 68–82.
        ValReceitaBrutaEstab = New LayoutRegistro(5, "ValReceitaBrutaEstab", "Valor da Receita Bruta do Estabelecimento", True, 15, 2, 23, 37, LayoutRegistro.TipoCampo.Numerico)
        ValReceitaBrutaEmp = New LayoutRegistro(6, "ValReceitaBrutaEmp", "Valor da Receita Bruta da Empresa", True, 15, 2, 38, 52, LayoutRegistro.TipoCampo.Numerico)
        ValReceitaBrutaSTEstab = New LayoutRegistro(7, "ValReceitaBrutaSTEstab", "Valor da Receita Bruta de Substituição Tributária do Estabelecimento. Valor Fixo: 000000000000000 (a partir da versão 2.0.0.0)", True, 15, 2, 53, 67, LayoutRegistro.TipoCampo.Numerico)
        ValReceitaBrutaSTEmp = New LayoutRegistro(8, "ValReceitaBrutaSTEmp", "Valor da Receita Bruta de Substituição Tributária da Empresa. Valor Fixo: 000000000000000 (a partir da versão 2.0.0.0)", True, 15, 2, 68, 82, LayoutRegistro.TipoCampo.Numerico)
        ' Filler pads from 83 to 355, which is 355 − 83 + 1 = 273 positions, so the line number
        ' lands at 356.
        Filler = New LayoutRegistro(9, "Filler", "Preencher com espaços em branco", True, 273, 0, 83, 355, LayoutRegistro.TipoCampo.Alfanumerico)
        ' NumLinha takes the last five columns, the same span the trailer and VA records use.
        NumLinha = New LayoutRegistro(10, "NumLinha", "Número da linha", True, 5, 0, 356, 360, LayoutRegistro.TipoCampo.Numerico)

    End Sub

End Class

' Defines the fixed-width layout of the adjustment record tagged "VA": seven fields placed back to
' back across columns 1 to 360, holding a regime flag, an adjustment code and its amount.
Option Explicit On

Imports Talledex.UAU.Comp

Public Class RegVA
    Implements UAU.Comp.IRegistroBase

    Public Property TipoReg As String Implements UAU.Comp.IRegistroBase.TipoReg

    Public Property Nivel As Integer Implements IRegistroBase.Nivel

    Public Property Tipo As LayoutRegistro
    Public Property NumSeqDeclaracao As LayoutRegistro
    Public Property RegimeRegistro As LayoutRegistro
    Public Property CodigoAjuste As LayoutRegistro
    Public Property ValorAjuste As LayoutRegistro
    Public Property Filler As LayoutRegistro
    Public Property NumLinha As LayoutRegistro

    Sub New()
        ' Nivel is left unassigned, so it stays zero.
        TipoReg = "VA"

        Tipo = New LayoutRegistro(1, "TipoRegistro", "Valor Fixo: 0300", True, 4, 0, 1, 4, LayoutRegistro.TipoCampo.Numerico)
        NumSeqDeclaracao = New LayoutRegistro(2, "NumSeqDeclaracao", "Valor Fixo: 000000000000001", True, 15, 0, 5, 19, LayoutRegistro.TipoCampo.Numerico)
        RegimeRegistro = New LayoutRegistro(3, "RegimeRegistro", "Preencher com: N = Normal, Estimativa e Outros; S = Simples Nacional", True, 1, 0, 20, 20, LayoutRegistro.TipoCampo.Alfanumerico)
        CodigoAjuste = New LayoutRegistro(4, "CodigoAjuste", "Código do Ajuste", True, 5, 0, 21, 25, LayoutRegistro.TipoCampo.Numerico)
        ' The amount is 15 wide with 2 decimals, in columns 26 to 40, the same shape as the
        ' revenue amounts.
        ValorAjuste = New LayoutRegistro(5, "ValorAjuste", "Valor do Ajuste", True, 15, 2, 26, 40, LayoutRegistro.TipoCampo.Numerico)
        ' Filler covers 41 to 355, which is 355 − 41 + 1 = 315 positions, so NumLinha starts at
        ' 356.
        Filler = New LayoutRegistro(6, "Filler", "Preencher com espaços em branco", True, 315, 0, 41, 355, LayoutRegistro.TipoCampo.Alfanumerico)
        NumLinha = New LayoutRegistro(7, "NumLinha", "Número da linha", True, 5, 0, 356, 360, LayoutRegistro.TipoCampo.Numerico)

    End Sub

End Class

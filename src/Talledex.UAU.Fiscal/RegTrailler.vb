' Defines the fixed-width layout of the closing trailer record: six fields placed back to back
' across columns 1 to 360, carrying a sum of the value fields plus declaration and line counts.
Option Explicit On

Imports Talledex.UAU.Comp

Public Class RegTrailler
    Implements IRegistroBase

    Public Property TipoReg As String Implements IRegistroBase.TipoReg

    Public Property Nivel As Integer Implements IRegistroBase.Nivel

    Public Property Tipo As LayoutRegistro
    Public Property SomaCamposValor As LayoutRegistro
    Public Property NumTotalDeclaracao As LayoutRegistro
    Public Property NumTotalLinha As LayoutRegistro
    Public Property Filler As LayoutRegistro
    Public Property NumLinha As LayoutRegistro

    Sub New()
        TipoReg = "trailler"

        Tipo = New LayoutRegistro(1, "TipoRegistro", "Valor Fixo: 9999", True, 4, 0, 1, 4, LayoutRegistro.TipoCampo.Numerico)
        ' The sum is 25 wide with 2 decimals, in columns 5 to 29, which is wider than the 15-wide
        ' amounts in the other records.
        SomaCamposValor = New LayoutRegistro(2, "SomaCamposValor", "Somatório de todos os campos do tipo Valor", True, 25, 2, 5, 29, LayoutRegistro.TipoCampo.Numerico)
        NumTotalDeclaracao = New LayoutRegistro(3, "NumTotalDeclaracao", "Número total de Declarações. Valor Fixo: 00001", True, 5, 0, 30, 34, LayoutRegistro.TipoCampo.Numerico)
        NumTotalLinha = New LayoutRegistro(4, "NumTotalLinha", "Número total de linhas do arquivo", True, 5, 0, 35, 39, LayoutRegistro.TipoCampo.Numerico)
        ' Filler runs from 40 to 355, which is 355 − 40 + 1 = 316 positions, keeping NumLinha at
        ' 356 to 360.
        Filler = New LayoutRegistro(5, "Filler", "Preencher com espaços em branco", True, 316, 0, 40, 355, LayoutRegistro.TipoCampo.Alfanumerico)
        NumLinha = New LayoutRegistro(6, "NumLinha", "Número da linha", True, 5, 0, 356, 360, LayoutRegistro.TipoCampo.Numerico)
    End Sub

End Class

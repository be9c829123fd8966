' Defines the fixed-width layout of the type "10" header record: seven fields placed back to back
' from column 1 through 51. Each field's width equals its end column minus its start column plus
' one, so changing one width means shifting every later field.
Option Explicit On

Imports Talledex.UAU.Comp

Public Class Reg10DNCR
    Implements UAU.Comp.IRegistroBase

    Public Property TipoReg As String Implements UAU.Comp.IRegistroBase.TipoReg

    Public Property Nivel As Integer Implements IRegistroBase.Nivel

    Public Property Tipo As LayoutRegistro
    Public Property VersaoArquivo As LayoutRegistro
    Public Property TipoContribuinte As LayoutRegistro
    Public Property CPFCNPJ As LayoutRegistro
    Public Property InscricaoMunicipal As LayoutRegistro
    Public Property DataInicio As LayoutRegistro
    Public Property DataFim As LayoutRegistro

    Sub New()

        ' Nivel is never set in this constructor, so it stays at zero.
        TipoReg = "10"

        Tipo = New LayoutRegistro(1, "Tipo", "Tipo de referência", True, 2, 0, 1, 2, LayoutRegistro.TipoCampo.Numerico)

        VersaoArquivo = New LayoutRegistro(2, "Versão", "Versão do Arquivo", True, 3, 0, 3, 5, LayoutRegistro.TipoCampo.Numerico)

        TipoContribuinte = New LayoutRegistro(3, "TipoContribuinte", "Identificação do Contribuinte", True, 1, 0, 6, 6, LayoutRegistro.TipoCampo.Numerico)
        ' CPF and CNPJ share one 14-wide field, columns 7 to 20 (20 − 7 + 1 = 14).
        CPFCNPJ = New LayoutRegistro(4, "CPFCNPJ", "CPF ou CNPJ do Contribuinte", True, 14, 0, 7, 20, LayoutRegistro.TipoCampo.Numerico)

        'INSCRIÇÃO MUNICIPAL DO CONTRIBUINTE
        InscricaoMunicipal = New LayoutRegistro(5, "IM", "Inscrição Municipal do Contribuinte", True, 15, 0, 21, 35, LayoutRegistro.TipoCampo.Numerico)

        'Data no formato AAAAMMDD
        DataInicio = New LayoutRegistro(6, "DataInicio", "Informe neste campo a Data INICIAL desse período no formato AAAAMMDD", True, 8, 0, 36, 43, LayoutRegistro.TipoCampo.Alfanumerico)
        ' Unlike the numeric fields above, both dates are alphanumeric, and DataFim ends the
        ' record at column 51.
        DataFim = New LayoutRegistro(7, "DataFim", "Informe neste campo a Data FINAL desseperíodo no formato AAAAMMDD", True, 8, 0, 44, 51, LayoutRegistro.TipoCampo.Alfanumerico)

    End Sub

End Class

' Describes the layout of one family-11 ICMS ledger line: a type 88, subtype 11 header, the CFOP
' in columns 5 to 8, then five 14-column amounts with 2 decimals placed back to back from column 9
' to 78. It is exposed through IRegistroBase as level 1, type "LivAp".
Imports Talledex.UAU.Comp

''' <summary>
''' Classe de registro de livro de apuração do icms - família 11
''' </summary>
Public Class RegLivAp
    Implements IRegistroBase

    Public Property Nivel As Integer = 1 Implements IRegistroBase.Nivel
    Public Property TipoReg As String = "LivAp" Implements IRegistroBase.TipoReg
    Public Property TpReg As New LayoutRegistro(1, "TpReg", "Registro Tipo=88", True, 2, 0, 1, 2, LayoutRegistro.TipoCampo.Numerico)
    Public Property Subtipo As New LayoutRegistro(2, "Subtipo", "Subtipo de Registro=11", True, 2, 0, 3, 4, LayoutRegistro.TipoCampo.Numerico)
    ''' <summary>
    ''' CFOP leaves out the field-type argument, so it falls back to LayoutRegistro's default for
    ''' that parameter.
    ''' </summary>
    Public Property CFOP As New LayoutRegistro(3, "CFOP", "CFOP - Código Fiscal de Operações", True, 4, 0, 5, 8)
    Public Property VrContabil As New LayoutRegistro(4, "VrContabil", "Valor Contábil", True, 14, 2, 9, 22)
    Public Property BsCalc As New LayoutRegistro(5, "BsCalc", "Valor da Base de Cálculo", True, 14, 2, 23, 36)
    Public Property Imposto As New LayoutRegistro(6, "Imposto", "Valor do Imposto", True, 14, 2, 37, 50)
    Public Property Isentas As New LayoutRegistro(7, "Isentas", "Valor de Isentas", True, 14, 2, 51, 64)
    Public Property Outras As New LayoutRegistro(8, "Outras", "Valor de Outras", True, 14, 2, 65, 78)
End Class

' Defines the three-field "FIM" record at level 2. The constructor builds each LayoutRegistro and
' exposes it through a property alongside the IRegistroBase members.
Imports Talledex.UAU.Comp

Public Class RegFIM
    Implements IRegistroBase
    Public Sub New()
        ' FIM shares level 2 with RegGNR, below EMP's level 1.
        Me.Nivel = 2
        Me.TipoReg = "FIM"
        Tipo = New LayoutRegistro(1, "Tipo", "Texto fixo contendo 'FIM'.", True, 3, 0, 1, 3, LayoutRegistro.TipoCampo.Alfanumerico)
        IE = New LayoutRegistro(2, "IE", "Inscrição estadual do estabelecimento no Ceará (CGF).", True, 9, 0, 4, 12, LayoutRegistro.TipoCampo.Numerico)
        ' The line count is numeric and 10 wide, filling columns 13 to 22.
        linh = New LayoutRegistro(3, "linh", "úmero de linhas do contribuinte", True, 10, 0, 13, 22, LayoutRegistro.TipoCampo.Numerico)
    End Sub
    Public Property Nivel As Integer Implements IRegistroBase.Nivel
    Public Property TipoReg As String Implements IRegistroBase.TipoReg
    Public Property Tipo As LayoutRegistro
    Public Property IE As LayoutRegistro
    Public Property linh As LayoutRegistro
End Class

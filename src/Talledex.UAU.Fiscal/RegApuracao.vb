' Describes one fixed-width text line whose descriptions give it type 88 and subtype 20. It holds
' eleven LayoutRegistro fields, all built in the constructor with their order, name, label, size
' and column range. The fields sit back to back from column 1 to 130. Callers fill in the field
' values, and the file writer reads the layout through IRegistroBase.
Imports Talledex.UAU.Comp

Public Class RegApuracao
    Implements IRegistroBase

    Public Property Nivel() As Integer Implements IRegistroBase.Nivel
    Public Property TipoReg() As String Implements IRegistroBase.TipoReg
    Public Property TpReg As LayoutRegistro
    Public Property SubTipo As LayoutRegistro
    Public Property SaldoDevedor As LayoutRegistro
    Public Property Deducoes As LayoutRegistro
    Public Property LeiSemear As LayoutRegistro
    Public Property OutrosDeducoes As LayoutRegistro
    Public Property Vazio As LayoutRegistro
    Public Property Subtotal As LayoutRegistro
    Public Property LeiIncentivo As LayoutRegistro
    Public Property ICMSReceber As LayoutRegistro
    Public Property SaldoCredor As LayoutRegistro

    ''' <summary>
    ''' Nivel 1 and TipoReg "Apuracao" are what IRegistroBase exposes to identify this record. Each
    ''' field's last two arguments are its first and last column, and their span always equals the
    ''' size argument.
    ''' </summary>
    Public Sub New()
        Me.Nivel = 1
        Me.TipoReg = "Apuracao"
        ' The two code fields take 2 columns with a 0 in the sixth argument, and each amount field
        ' takes 14 columns with a 2.
        Me.TpReg = New LayoutRegistro(1, "TpReg", "Registro Tipo=88", True, 2, 0, 1, 2)
        Me.SubTipo = New LayoutRegistro(2, "SubTipo", "Subtipo de Registro=20", True, 2, 0, 3, 4)
        Me.SaldoDevedor = New LayoutRegistro(3, "SaldoDevedor", "Saldo Devedor", True, 14, 2, 5, 18)
        Me.Deducoes = New LayoutRegistro(4, "Deducoes", "Deduções", True, 14, 2, 19, 32)
        Me.LeiSemear = New LayoutRegistro(5, "LeiSemear", "Lei Semear", True, 14, 2, 33, 46)
        Me.OutrosDeducoes = New LayoutRegistro(6, "OutrosDeducoes", "Outros Deduções", True, 14, 2, 47, 60)
        ' Vazio keeps the 14-column slot but has 0 instead of 2, and its label asks for zeros.
        Me.Vazio = New LayoutRegistro(7, "Vazio", "Preencher esta linha com valores zero (0)", True, 14, 0, 61, 74)
        Me.Subtotal = New LayoutRegistro(8, "Subtotal", "Subtotal", True, 14, 2, 75, 88)
        Me.LeiIncentivo = New LayoutRegistro(9, "LeiIncentivo", "Lei 6489 / 2002", True, 14, 2, 89, 102)
        Me.ICMSReceber = New LayoutRegistro(10, "ICMSReceber", "ICMS a Receber", True, 14, 2, 103, 116)
        Me.SaldoCredor = New LayoutRegistro(11, "SaldoCredor", "Saldo Credor a Transferir", True, 14, 2, 117, 130)
    End Sub

End Class

' Describes a type-20 record, a 13-character fixed-width line with the type in positions 1 to 2
' and an 11-position numeric IPTU number in 3 to 13; Reg10 collects these in its Reg20List.
Imports Talledex.UAU.Comp

Namespace Arquivos

    Public Class Reg20
        Implements IRegistroBase

        Public Sub New()
            Me.TipoReg = "20"
            Tipo = New LayoutRegistro(1, "Tipo", "Preencher com 20", True, 2, 0, 1, 2)
            NumeroIPTU = New LayoutRegistro(2, "NumeroIPTU", "Número IPTU (somente números)", True, 11, 0, 3, 13)
        End Sub

        Public Property Nivel As Integer Implements IRegistroBase.Nivel
        Public Property TipoReg As String Implements IRegistroBase.TipoReg
        Public Property Tipo As LayoutRegistro
        Public Property NumeroIPTU As LayoutRegistro
    End Class
End Namespace

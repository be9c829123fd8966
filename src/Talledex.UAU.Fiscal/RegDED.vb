' Builds the three-field layout of a DED record at Nivel 2, covering positions 1 to 18. Tipo fills
' positions 1 to 3, Espe fills 4 to 5, and Dedu takes the remaining thirteen positions, 6 to 18,
' with a sixth argument of 2.
Imports Talledex.UAU.Comp

Public Class RegDED
    Implements IRegistroBase

    Public Property Nivel As Integer = 2 Implements IRegistroBase.Nivel
    Public Property TipoReg As String = "DED" Implements IRegistroBase.TipoReg

    Public Sub New()

        Tipo = New LayoutRegistro(1, "Tipo", "Texto fixo contendo 'DED'.",
                                    True, 3, 0, 1, 3, LayoutRegistro.TipoCampo.Alfanumerico)

        Espe = New LayoutRegistro(2, "Espe", "Código da espécie de dedução , vide tabela 10.",
                                    True, 2, 0, 4, 5, LayoutRegistro.TipoCampo.Numerico)

        Dedu = New LayoutRegistro(3, "Dedu", "Valor da dedução",
                                    True, 13, 2, 6, 18, LayoutRegistro.TipoCampo.Numerico)

    End Sub

    Public Property Tipo As LayoutRegistro
    Public Property Espe As LayoutRegistro
    Public Property Dedu As LayoutRegistro

End Class

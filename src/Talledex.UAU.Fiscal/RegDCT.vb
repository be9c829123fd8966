' Defines the field layout of a DCT record. The constructor builds one LayoutRegistro per field,
' numbered 1 to 7, and exposes each one through its own property. The fields sit end to end from
' position 1 to 31, and each one starts one past where the previous one ends. TipoReg and the
' fixed Tipo text both carry DCT, and the record reports Nivel 3 through IRegistroBase.
Imports Talledex.UAU.Comp

Public Class RegDCT
    Implements IRegistroBase

    Public Property Nivel As Integer = 3 Implements IRegistroBase.Nivel
    Public Property TipoReg As String = "DCT" Implements IRegistroBase.TipoReg

    Public Sub New()

        Tipo = New LayoutRegistro(1, "Tipo", "Texto fixo contendo 'DCT'",
                                    True, 3, 0, 1, 3, LayoutRegistro.TipoCampo.Alfanumerico)

        MuCo = New LayoutRegistro(2, "MuCo", "Código da tabela do IBGE do município de coleta/início do serviço.",
                                    True, 5, 0, 4, 8, LayoutRegistro.TipoCampo.Numerico)

        UfCo = New LayoutRegistro(3, "UfCo", "UF de coleta/início do serviço. Sigla deve existir na tabela de unidades da Federação.",
                                    True, 2, 0, 9, 10, LayoutRegistro.TipoCampo.Alfanumerico)

        MuEn = New LayoutRegistro(4, "MuEn", "Código da tabela do IBGE do município de entrega/destino do serviço.",
                                    True, 5, 0, 11, 15, LayoutRegistro.TipoCampo.Numerico)

        UFEn = New LayoutRegistro(5, "UFEn", "UF de entrega/destino do serviço. Sigla deve existir na tabela de unidades da Federação.",
                                    True, 2, 0, 16, 17, LayoutRegistro.TipoCampo.Alfanumerico)

        ' Qtde is the only field in this record with a nonzero sixth argument, 2. Its span from 18
        ' to 30 covers thirteen positions, which matches the fifth argument.
        Qtde = New LayoutRegistro(6, "Qtde", "Quantidade das mercadorias.",
                                    True, 13, 2, 18, 30, LayoutRegistro.TipoCampo.Numerico)

        Unid = New LayoutRegistro(7, "Unid", "Unidade de transporte: 1 - KG (Quilograma) 2 - M3 (metro cúbico) ou L (litro)",
                                    False, 1, 0, 31, 31, LayoutRegistro.TipoCampo.Alfanumerico)

    End Sub

    Public Property Tipo As LayoutRegistro
    Public Property MuCo As LayoutRegistro
    Public Property UfCo As LayoutRegistro
    Public Property MuEn As LayoutRegistro
    Public Property UFEn As LayoutRegistro
    Public Property Qtde As LayoutRegistro
    Public Property Unid As LayoutRegistro

End Class

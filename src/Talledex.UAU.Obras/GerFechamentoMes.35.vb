' Holds two nested enums: the closing-period choices and the two SI kinds.
Partial Public Class GerFechamentoMes

#Region "Enums"

    Public Enum EnumTipoPeriodoFechamento
        Mes_Anterior = 0
        Mes_Atual = 1
        Mes_Referencia = 2
    End Enum

    ''' <summary>
    ''' Numbering starts at 1, so a default zero value matches neither member.
    ''' </summary>
    Public Enum EnumTipoSI
        Quantidade = 1
        Verba = 2
    End Enum

#End Region

End Class

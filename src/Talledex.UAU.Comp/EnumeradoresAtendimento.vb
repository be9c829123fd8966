''' <summary>
''' The service ticket enums of Enumeradores.
''' </summary>
Partial Public Class Enumeradores

    ''' <summary>Status_atd: 0 for an open ticket, as GerAtendimento.StatusAtendimento.Aberto.</summary>
    Enum AtendimentoStatus
        Pendentes = 0
    End Enum

End Class

''' <summary>
''' Groups the enumerations of closing options and log entry kinds; the class has no members of its
''' own, so each enum is reached as EnumeradoresFech.Name.
''' </summary>
Public Class EnumeradoresFech

    ''' <summary>
    ''' With no explicit values, members number from zero in declaration order (Bloquear = 0,
    ''' InserirQ = 1, TransferirPMes = 2), so reordering changes their numbers.
    ''' </summary>
    Public Enum procPgtoSemQ
        Bloquear
        InserirQ
        TransferirPMes
    End Enum

    Public Enum ProcSemAcomp
        bloquear
        transferirPMes
    End Enum

    Public Enum ServicoSemAcomp
        bloquear
        executado
        transferirPMes
    End Enum

    Public Enum ItemPedEstoque
        bloquear
        transferirPMes
    End Enum

    Public Enum SolicitPlan
        bloquear
        transferirPMes
        excluir
    End Enum

    Public Enum EnumSiSaldo
        bloquear
        transProxMes
        transLinear
        transProporcional
        excluir
    End Enum
    Public Enum EnumPeriodoTransf
        proxTresMeses
        proxSeisMeses
        ateUltimoMesAnoCorrente
        ateUltimoMesObra
    End Enum

    ''' <summary>
    ''' Emumeração para log no fechamento
    ''' </summary>
    Public Enum TipoLog
        ''' <summary>
        ''' Only the first value is explicit; the rest count up by one, so logSistema is 11.
        ''' </summary>
        procSemQ = 0
        servSemAcomp
        itemPedReque
        estoqueSemAplic
        procSemAcomp
        solicitacaoPl
        siVerba
        siQuantidade
        composicaoReal
        encargos
        vendasPlanejadas
        logSistema
    End Enum

End Class

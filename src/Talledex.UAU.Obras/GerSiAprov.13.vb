' Declares two nested three-member enums, each with Nao, Sim and Consultar choices.
Partial Public Class GerSiAprov


    Public Enum FechamentoAutomatico
        fecNao
        fecSim
        fecConsultar
    End Enum

    Public Enum ProcessoApropDataPagto
        Nao
        Sim
        Consultar
    End Enum

End Class

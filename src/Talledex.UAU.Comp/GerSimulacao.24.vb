' Declares two nested enums, each with members fixed explicitly at 0 and 1.
Partial Public Class GerSimulacao
    Implements IDisposable

    Public Enum enmAplicacaoReprovacao
        desktop = 0
        mobile = 1
    End Enum

    Public Enum enmRetornandoSimulacao
        retornando = 0
        reprovando = 1
    End Enum

End Class

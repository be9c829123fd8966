' Adds a nested Integer enum with two DistribuicaoAdiantamento options to the partial class.
Partial Public Class GerAdiantamentoContrato

    Public Enum DistribuicaoAdiantamento As Integer
        ''' <summary>
        ''' Explicit values keep each member's integer fixed if members are reordered.
        ''' </summary>
        Proporcional = 0
        Crescente = 1
    End Enum

End Class

' Adds to the partial class an enumeration of three purchase requisition kinds (general input,
' planned input, service), with fixed integer values 0 to 2.
Partial Public Class GerProcessoPagamentoSimplificado

    Public Enum TipoRequisicaoCompra
        InsumoGeral = 0
        InsumoPlanejado = 1
        Servico = 2
    End Enum

End Class

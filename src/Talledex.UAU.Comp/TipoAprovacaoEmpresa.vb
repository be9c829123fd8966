''' <summary>
''' Company approval kinds numbered from 1, ConfSimulacao 1 through PedidoCompra 9.
''' </summary>
Public Enum TipoAprovacaoEmpresa
    ConfSimulacao = 1
    Contrato
    Medicao
    Planejamento
    Pagamento
    FechamentoComp
    SimulacaoCompra
    RequisicaoCompra
    PedidoCompra
End Enum

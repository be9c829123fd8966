''' <summary>
''' Values do not match EnTipoAprovacao. From Medicao on, each is one lower here, since
''' EnTipoAprovacao has two PedidoDeCompra members.
''' </summary>
Public Enum EnTipoAprovacaoDepto
    ContratoServMat
    PedidoCompra
    Medicao
    SimulacaoCompra
    Planejamento
    ConfirmacaoCotacao
    PedidoExtrapolado
    RequisicaoCompra
    FechamentoCompra
    EmissaoPagamentos
    ' <summary>
    '10.4.0.116 - GP - 64427  
    'Tarefa Delphi: 61678
    '</summary>
    FaturamentoDireto
    ''' <summary>
    ''' Accounting closing (11, the next free value): its controls skip the deletion of pending
    ''' approvals.
    ''' </summary>
    FechamentoContabil
End Enum

Public Enum EnTipoAprovacao
    Contrato = 0
    PedidoDeCompraMaterial = 1
    PedidoDeCompraServico = 2
    Medicao = 3
    Simulacao = 4
    Planejamento = 5
    ConfirmacaoCotacao = 6
    PedidoExtrapolado = 7
    RequisicaoCompra = 8
    FechamentoCompra = 9
    EmissaoPagamentos = 10
    ' <summary>
    '10.4.0.116 - GP - 64427  
    'Tarefa Delphi: 61678
    '</summary>
    FaturamentoDireto = 11

End Enum

''' <summary>
''' State of a purchase order item in ItensCot_temp.Confirmado_temp: 0 while it waits for
''' approval, 1 once confirmed.
''' </summary>
Public Enum EnumFlagPedido
    EmAprovacao = 0
    Confirmado = 1
End Enum

''' <summary>
''' Approval type of an obra's own structure (AprovEmpresa.Tipo_ApEmp); service orders share the
''' purchase order structure, 1.
''' </summary>
Public Enum EnumAprovadorDeObras
    Servico = 1
End Enum

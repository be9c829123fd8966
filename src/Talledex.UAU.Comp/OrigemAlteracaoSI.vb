''' <summary>
''' Values are explicit and not contiguous: 8, 9 and 28 have no member, so casting those integers
''' gives unnamed values. A member added without a value takes the previous value plus one, so one
''' placed after AcrescParcProc would be 30.
''' </summary>
Public Enum OrigemAlteracaoSI
    '' <summary>
    '' Composições Planejadas
    '' </summary>
    ComposicoesPlanejadas = 0
    '' <summary>
    '' Planejamento de Serviço -> Estruturas
    '' </summary>
    PlanejamentoServicoEstruturas = 1
    '' <summary>
    '' Planejamento de Serviço -> Replanejamento
    '' </summary>
    PlanejamentoServicoReplanejamento = 2
    '' <summary>
    '' Gantt
    '' </summary>
    Gantt = 3
    '' <summary>
    '' Manutenção de Serviço
    '' </summary>
    ManutencaoServico = 4
    '' <summary>
    '' Cadstro de Insumos 
    '' </summary>
    CadastroDeInsumos = 5
    '' <summary>
    '' Importação de Planejamentos
    '' </summary>
    ImportacaoDoPlanejamento = 6
    '' <summary>
    '' Insumos da Obra
    '' </summary>
    InsumosDaObra = 7
    '' <summary>
    '' Processo Folha Pagamento
    '' </summary>
    ProcessoFolhaPagamento = 10
    '' <summary>
    '' Fechamento de Compra
    '' </summary>
    FechamentoDeCompra = 11
    '' <summary>
    '' Pagamento de Compra
    '' </summary>
    AssistenteDePagamento = 12
    '' <summary>
    '' Vince Funcionario
    '' </summary>
    VinculoFolha = 13
    '' <summary>
    '' Exportacao para Planejamento
    '' </summary>
    ExportacaoParaPlanejamento = 14
    '' <summary>
    '' ALmoxarifado Central
    '' </summary>
    AlmoxarifadoCentral = 15
    '' <summary>
    '' Contrato de Materiais e Serviço
    '' </summary>
    ContratoDeMateriaisEServicos = 16
    '' <summary>
    '' Origem Api
    '' </summary>
    API = 17
    '' <summary>
    '' Origem Sincronização Orçamento Planejado
    '' </summary>
    SincronizacaoOrcamentoPlanejamento = 18
    '' <summary>
    '' Origem Reajuste de Preço
    '' </summary>
    ReajustePreco = 19
    '' <summary>
    '' Origem Fechamento de Mês - Transferência de Saldo Insumo
    '' </summary>
    TransfSaldoInsumoFechamentoMes = 20
    '' <summary>
    '' Origem Fechamento de Mês - Transferências de Plan ou Estoque não Aplic ou Não Acomp
    '' </summary>
    TransfPlanEstoqueNaoAplicOuNaoAcompFechamentoMes = 21
    '' <summary>
    '' Origem Fechamento de Mês - Distribuição de Serviço Não Acompanhado
    '' </summary>
    DistribServicoNaoAcompFechamentoMes = 22
    '' <summary>
    '' Origem Fechamento de Mês - Geração de Composição Real
    '' </summary>
    GeracaoCompRealFechamentoMes = 23
    '' <summary>
    '' Origem Fechamento de Mês - Geração de Composição Real Com Custo em Massa Aprovado
    '' </summary>
    GeracaoCompRealTransfCustoMassa = 24
    '' Origem Fechamento de Mês - Geração de Composição Real para Insumo que Estão Marcados como Inativos
    GeracaoCompRealInsumoInativo = 25

    '10.6.0.62 - GP - #70.584 Zerar insumos da Folha do Fechamento de Mês devido apontamento sem aprovação
    '' <summary>
    '' Origem Fechamento de Mês - Zerar insumos da Folha devido apontamento sem aprovação
    '' </summary>
    '10.6.0.62 - GP - #70.584 Fim
    ZerarInsumosFolhaSemAprovFechamentoMes = 26

    '' <summary>
    '' Origem Automática - Processamento de repositório a partir de agendamento da solução completa
    '' </summary>
    Automatica = 27

    '10.6.0.197 - GP - #71.724 - Melhoria no processamento dos dados de agendamento
    ''Acrescentando a origem Acrescentar parcela processamento
    AcrescParcProc = 29
    '10.6.0.197 - GP - #71.724 - fim'
    ProjecaoSi = 30
    Ficha = 31
    ItemAprovacao = 32
    GeracaoRealFolhadePagamento = 33
    GeracaoRealFolhadePagamentoTransferenciaCusto = 34
    ComposicaoReal = 35
    FechamentoMes = 36
    MODULO_FECHAMENTO = 37
    Planejamento = 38
    ManutencaoSI = 39
    Sistema = 40
    ProcessoPagamento = 41
    AdequacaoContratoAPI = 42
    SUPRIMENTOS = 43
End Enum

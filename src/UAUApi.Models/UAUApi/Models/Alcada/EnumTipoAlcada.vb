Namespace UAUApi.Models.Alcada
    ''' <summary>
    ''' Values run 1 through 24 by position, the codes of GerAlcada.EnumTipoAlcada and of Tipo_alc.
    ''' Only the first is explicit, so reordering or inserting members renumbers every later one.
    ''' </summary>
    Public Enum EnumTipoAlcada
        SolicitacaoPagamento = 1                    ' - Solicitação de Pagamento
        Transporte                                  ' - Solicitação de Transporte
        AprovacaoSimulacao                          ' - Aprovação de Simulação
        FolhaPagamento                              ' - Movimentos Provisórios de Folha de Pagamento
        ProcessoInterno                             ' - Solicitação de Processo Interno
        ControleFinanceiroSaidas                    ' - Documentos do Controle Financeiro
        Acrescimo                                   ' - Acrescimo
        DescontoVinculado                           ' - Desconto Vinculado
        InicializacaoEstoque                        ' - Inicializacao de Estoque
        GeracaoProcessoPagamentoMedicao             ' - Geração de Proc. de Pagamento Medição com Entrada de Nota
        ConfirmacaoCotacaoObra                      ' - Confirmação de Cotação em Obra
        AprocaoContratoServico                      ' - Aprovação de Contrato de Serviço
        AprovacaoMedicao                            ' - Aprovação de Medição
        AprovacaoValor                              ' - Aprovação por Valor de Item do Contrato
        PorcentagemDescontoParcelasVenda            ' - Porcentagem Máxima de Desconto em Parcelas de Venda
        AprovacaodeProcessodePagamento              ' - Aprovação de Processo de Pagamento
        AprovacaoDeItensComOPrecoMeta               ' - Aprovação de Itens Acima do Preço Meta
        DescontoNormal                              ' - Desconto Normal
        AjusteProcessoPagamentoAprovadoEmissao      ' - Ajuste de Processo de Pagamento Aprovado com Emissão de Pagamento.
        PgtoDistrato                                ' - Pagamento decorrente de distrato de venda.
        PgtoComissao                                ' - Pagamento decorrente de Fatura de Comissão.
        DescontoEmRecebimentoDeParcelas             ' - Desconto em recebimento de parcelas.
        ''' <summary>
        ''' RequisicaoDeCompra is 23, the highest specific type.
        ''' </summary>
        RequisicaoDeCompra                          ' - Requisição de Compra.
        Todos
    End Enum
End Namespace

/*
 * Extension methods that fill an intermediary record from a credentialing DTO and a boleto from a
 * PJBank transaction response. The boleto mapping turns the response's text amounts and dates into
 * numbers and DateTime values through conversion helpers.
 */
using Talledex.UAU.Cobrancas.Services.Dominios;
using Talledex.UAU.Cobranca.Services.Modelos;
using Talledex.UAU.Cobranca.Services.Tools;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Cobranca.Services.Configuracoes
{
    public static class TransacaoIntermediarioConfiguration
    {
        /// <summary>
        /// Copies company, billing-pattern number and intermediary number from the DTO and always
        /// marks the record active by setting Status_idc to true.
        /// </summary>
        public static void MapDtoGenericoParaIntermediario(this IntermediarioDigitalCob intermediario,
            ICredenciamentoContaDto dtoCredenciamento)
        {
            intermediario.Empresa_pcb = dtoCredenciamento.Empresa;
            intermediario.Num_pcb = dtoCredenciamento.PadraoCobranca;
            intermediario.NumIntermediario_idc = dtoCredenciamento.IntermediarioDigital;
            intermediario.Status_idc = true;
        }

        /// <summary>
        /// Each amount goes through FormatarStringParaDouble and each date through
        /// FormatarStringParaDatetimePJBank; how empty or malformed text is treated is decided by
        /// those helpers, not here.
        /// </summary>
        public static void MapRespostaPjBankParaTransacaoBoleto(this Boleto transacao, RespostaPJBankTransacao resposta)
        {
            transacao.Valor = resposta.valor.FormatarStringParaDouble();
            transacao.ValorLiquido = resposta.valor_liquido.FormatarStringParaDouble();
            transacao.ValorPago = resposta.valor_pago.FormatarStringParaDouble();
            transacao.ValorOriginal = resposta.valor_original.FormatarStringParaDouble();
            transacao.ValorTarifa = resposta.valor_tarifa.FormatarStringParaDouble();
            transacao.DataVencimento = resposta.data_vencimento.FormatarStringParaDatetimePJBank();
            transacao.DataPagamento = resposta.data_pagamento.FormatarStringParaDatetimePJBank();
            transacao.DataCredito = resposta.data_credito.FormatarStringParaDatetimePJBank();
        }
    }
}

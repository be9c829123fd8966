/*
 * Two extension methods fill existing objects in place: one copies company, collection standard
 * and intermediary number from an ICredenciamentoContaDto onto an IntermediarioDigitalCob, and the
 * other turns the text amounts and dates of a RespostaPJBankTransacao into a Boleto's typed
 * fields.
 */
using Talledex.UAU.Cobranca.Services.Tools;
using Talledex.UAU.Cobrancas.Services.Dominios;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Cobranca.Services.Configuracoes
{
    public static class TransacaoBoletoDigitalConfiguration
    {
        public static void MapDtoGenericoParaBoletoDigital(this IntermediarioDigitalCob intermediario, ICredenciamentoContaDto dtoCredenciamento) 
        {
            intermediario.Empresa_pcb = dtoCredenciamento.Empresa;
            intermediario.Num_pcb = dtoCredenciamento.PadraoCobranca;
            intermediario.NumIntermediario_idc = dtoCredenciamento.IntermediarioDigital;
            // The status flag is set to true whatever the DTO holds, because no status is read
            // from it.
            intermediario.Status_idc = true;
        }


        public static void MapRespostaBoletoDigitalParaTransacaoBoleto(this Boleto transacao, Modelos.RespostaPJBankTransacao resposta) 
        {
            // Each amount is converted separately from its response text, so one field's value
            // does not depend on another.
            transacao.Valor = resposta.valor.FormatarStringParaDouble();
            transacao.ValorLiquido = resposta.valor_liquido.FormatarStringParaDouble();
            transacao.ValorPago = resposta.valor_pago.FormatarStringParaDouble();
            transacao.ValorOriginal = resposta.valor_original.FormatarStringParaDouble();
            transacao.ValorTarifa = resposta.valor_tarifa.FormatarStringParaDouble();

            // Dates go through the PJBank-specific parser rather than the generic amount
            // converter.
            transacao.DataVencimento = resposta.data_vencimento.FormatarStringParaDatetimePJBank();
            transacao.DataPagamento = resposta.data_pagamento.FormatarStringParaDatetimePJBank();
            transacao.DataCredito = resposta.data_credito.FormatarStringParaDatetimePJBank();
        }
    }
}

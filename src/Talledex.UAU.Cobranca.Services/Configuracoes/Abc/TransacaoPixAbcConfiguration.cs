/*
 * Copies data from the Abc PIX flow onto a TransacaoPix and fills a LogEventos record for error
 * logging. The mappers write into the same TransacaoPix in turn: first the outgoing request, then
 * the registration response, then a status query or a payment notification. They share only the
 * transaction object. The registration mapper overwrites JsonRegistro_Ptc, and the response mapper
 * appends to it, so the request must be mapped before the response.
 */
using Talledex.UAU.Cobranca.Services.Configuracoes.Sicoob;
using Talledex.UAU.Cobranca.Services.Dados;
using Talledex.UAU.Cobranca.Services.Dominios;
using Talledex.UAU.Cobranca.Services.Interfaces.Abc;
using Talledex.UAU.Cobranca.Services.Modelos;
using Talledex.UAU.Cobranca.Services.Modelos.PIX.Abc;
using Talledex.UAU.Cobranca.Services.Modelos.PIX.Abc.ObjetoDeValor;
using Talledex.UAU.Cobranca.Services.Modelos.PIX.Sicoob.ObjetoDeValor;
using Talledex.UAU.Cobranca.Services.Modelos.StatusBacen;
using Talledex.UAU.Cobranca.Services.Modelos.StatusProcessamento;
using Talledex.UAU.Cobranca.Services.Tools;
using Talledex.UAU.Cobrancas.Services.Dominios;
using System;
using System.Globalization;
using System.Linq;
using System.Text;

namespace Talledex.UAU.Cobranca.Services.Configuracoes.Abc
{
    public static class TransacaoPixAbcConfiguration
    {
        private static CultureInfo ptBR = new CultureInfo("pt-BR");

        /// <summary>
        /// Sets the txid, the raw request text and the debtor name, then builds
        /// DescricaoInfoAdicionais_Ptc from the infoAdicionais entries named PARCELA and ITEM. For
        /// example, PARCELA values "1/12" and "2/12" give the header line followed by "  1/12 |"
        /// and "  2/12 |".
        /// </summary>
        public static void MapRegistroPixAbcParaTransacaoPix(this TransacaoPix transacao, AbcPix pixAbc)
        {
            transacao.Txid_Ptc = pixAbc.TxId;
            // Plain assignment replaces any earlier content, so running this after the response
            // mapper would discard the appended "RESPOSTA: " text.
            transacao.JsonRegistro_Ptc = "ENVIO: " + SerializacaoCustom.SerializarObjeto(pixAbc);
            transacao.NomePagador_Ptc = pixAbc.devedor.nome;

            //Build of PIX description
            var descricao = new StringBuilder();

            //Parcels infos
            var tagsInfos = pixAbc.infoAdicionais.ToList().Where(x => x.nome == "PARCELA");
            // Both section headers are written even when no entry matches. The name comparison is
            // exact and case-sensitive.
            descricao.AppendLine("Parcela(s) que estão sendo pagas por este PIX: |");
            foreach (var info in tagsInfos)
            {
                descricao.AppendLine("  " + info.valor + " |");
            }

            //Items from parcels
            var tagsItens = pixAbc.infoAdicionais.ToList().Where(x => x.nome == "ITEM");
            // A line holding only "|" separates the parcel section from the item section.
            descricao.AppendLine("|");
            descricao.AppendLine("Itens das parcelas acima: |");
            foreach (var info in tagsItens)
            {
                descricao.AppendLine("  " + info.valor + " |");
            }

            transacao.DescricaoInfoAdicionais_Ptc = descricao.ToString();
        }

        /// <summary>
        /// Fills the transaction from the registration response. The status becomes 1 whatever the
        /// response holds, and the copy-paste code and QR image come straight from the two parts of
        /// the response.
        /// </summary>
        public static void MapRespotaRegistroAbcParaTransacaoPix(this TransacaoPix transacao, RespostaAbcRegistro resposta)
        {
            transacao.StatusPixCob_Ptc = 01;
            transacao.NumRevisao_Ptc = (short)resposta.RespostaRegistro.revisao;
            transacao.UrlPayloadLocation_Ptc = resposta.RespostaRegistro.loc.location;
            // DateTime.Parse uses the current thread culture and throws FormatException on text it
            // cannot read.
            transacao.DataCriacao_ptc = DateTime.Parse(resposta.RespostaRegistro.calendario.criacao);
            // Appends to the "ENVIO: " text stored by MapRegistroPixAbcParaTransacaoPix with no
            // separator, so the field reads "ENVIO: {...}RESPOSTA: {...}".
            transacao.JsonRegistro_Ptc += "RESPOSTA: " + SerializacaoCustom.SerializarObjeto(resposta.RespostaRegistro);
            transacao.ExpiracaoSegundos_Ptc = resposta.RespostaRegistro.calendario.expiracao.StringToInt();
            // Keeps only the calendar day of the creation time, so the time of day becomes
            // midnight.
            transacao.DataCriacaoShort_Ptc = new DateTime(transacao.DataCriacao_ptc.Year, transacao.DataCriacao_ptc.Month, transacao.DataCriacao_ptc.Day);
            transacao.PixCopiaCola_Ptc = resposta.RespostaRegistro.pixCopiaECola;
            // The QR image is read from the separate RespostaQrCode part of the response. It is
            // not generated locally.
            transacao.QRCodeBase64_Ptc = resposta.RespostaQrCode.imagemBase64;
        }

        /// <summary>
        /// Only the statuses CONCLUIDA, REMOVIDA_PELO_PSP and REMOVIDA_PELO_USUARIO_RECEBEDOR
        /// change the transaction. Any other status falls into default and leaves it untouched.
        /// </summary>
        public static void MapRespostaAbcParaTransacaoPixConsultaPix(this TransacaoPix transacao, RespostaAbcTxID resposta, EnLocalOrigemProcessamento local)
        {
            switch (resposta.status)
            {
                case "CONCLUIDA":
                    // The stored code is looked up by status name and origin, so the same remote
                    // status can map to different codes for different values of local.
                    transacao.StatusPixCob_Ptc = (short)EnStatusProcessamento.BuscarPorStatusELocalOrigem("CONCLUIDA", local).Codigo;
                    // The paid amount comes from the charge's original value, not from the payment
                    // entry.
                    transacao.ValorPago_Ptc = resposta.valor.original.FormatarStringParaDouble();
                    // Only the first payment entry supplies the payment time and end-to-end id.
                    var infoPagemento = resposta.pix.FirstOrDefault();
                    transacao.DataHoraPagamento_Ptc = infoPagemento.horario;
                    transacao.Endtoendid_Ptc = infoPagemento.endToEndId;
                    break;
                case "REMOVIDA_PELO_PSP":
                    // This case stores the fixed code 24 instead of a lookup, so it does not vary
                    // with local.
                    transacao.StatusPixCob_Ptc = 24;
                    break;
                case "REMOVIDA_PELO_USUARIO_RECEBEDOR":
                    transacao.StatusPixCob_Ptc = (short)EnStatusProcessamento.BuscarPorStatusELocalOrigem("REMOVIDA_PELO_USUARIO_RECEBEDOR", local).Codigo;
                    break;
                default:
                    break;
            }
        }

        /// <summary>
        /// Fills the given log entry and returns the same instance. The key text combines company,
        /// bank, account and key from the charge parameters.
        /// </summary>
        public static LogEventos MapRespostaAbcParaObjetoLogErros(this LogEventos log, string resposta, string origem, string evento, PadraoCobranca padrao)
        {
            log.Chave_ev = $"Empresa {padrao.Parametro.Empresa_Ppc} Banco: {padrao.Parametro.Banco_Ppc} Conta: {padrao.Parametro.Conta_Ppc} Chave: {padrao.Parametro.Chave_Ppc}";
            log.Objeto_ev = "RepostaAbc";
            // DateTime.Now is read once so that Data_ev, which is the day at midnight, and
            // Hora_ev, which is the full timestamp, describe the same instant.
            DateTime agora = DateTime.Now;
            log.Data_ev = new DateTime(agora.Year, agora.Month, agora.Day);
            log.Hora_ev = agora;
            log.Evento_ev = evento.TratarDescricao();
            log.Origem_ev = origem.TratarDescricao();
            log.Descricao_ev = resposta;
            return log;
        }

        /// <summary>
        /// Records a received payment. It sets the amount, the payer details, the time and the
        /// EnBacen.Recebida status code, and keeps the raw notification text in
        /// JsonRetornoPagamento_Ptc, apart from the registration JSON.
        /// </summary>
        public static void MapPixNotificaoRecebimentoAbcParaTransacaoPix(this TransacaoPix transacao, IPixNotificacaoRecebimentoAbc notificacao)
        {
            transacao.ValorPago_Ptc = notificacao.valor.FormatarStringParaDouble();
            transacao.InfoPagador_Ptc = notificacao.infoPagador;
            transacao.DataHoraPagamento_Ptc = notificacao.horario;
            transacao.StatusPixCob_Ptc = (short)EnBacen.Recebida.Codigo;
            transacao.JsonRetornoPagamento_Ptc = "NOTIFICAÇÃO RECEBIMENTO: " + SerializacaoCustom.SerializarObjeto(notificacao);
            transacao.Endtoendid_Ptc = notificacao.entToEndId;
            if (notificacao != null)
            {
                // When both cnpj and cpf are filled, cpf wins because it is assigned second. When
                // neither is filled, CpfCnpjPagador_Ptc keeps its earlier value.
                if (!string.IsNullOrEmpty(notificacao.pagador.cnpj))
                {
                    transacao.CpfCnpjPagador_Ptc = notificacao.pagador.cnpj;
                }
                if (!string.IsNullOrEmpty(notificacao.pagador.cpf))
                {
                    transacao.CpfCnpjPagador_Ptc = notificacao.pagador.cpf;
                }
                // Overwrites the debtor name that the registration mapper stored.
                transacao.NomePagador_Ptc = notificacao.pagador.nome;
            }
        }
    }
}

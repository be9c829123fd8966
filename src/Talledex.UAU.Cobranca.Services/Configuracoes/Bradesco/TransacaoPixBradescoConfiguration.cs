using global::Talledex.UAU.Cobranca.Services.Tools;
using global::Talledex.UAU.Cobrancas.Services.Dominios;
using System;
using System.Globalization;
using System.Linq;
using System.Text;
using Talledex.UAU.Cobranca.Services.Modelos.PIX.Bradesco;
using Talledex.UAU.Cobranca.Services.Modelos.PIX.Bradesco.ObjetoDeValor;
using Talledex.UAU.Cobranca.Services.Modelos.StatusProcessamento;
using Talledex.UAU.Cobranca.Services.Modelos.StatusBacen;
using Talledex.UAU.Cobranca.Services.Modelos;
using Talledex.UAU.Cobranca.Services.Dados;
using Talledex.UAU.Cobranca.Services.Dominios;
using Talledex.UAU.Cobranca.Services.Interfaces.Bradesco;

namespace Talledex.UAU.Cobranca.Services.Configuracoes.Bradesco
{
    /// <summary>
    /// Extension methods that copy a bank's Pix data onto a TransacaoPix record, and one that fills
    /// a LogEventos entry. For registration, call MapRegistroPixBradescoParaTransacaoPix before
    /// MapRespotaRegistroBradescoParaTransacaoPix. The first one starts JsonRegistro_Ptc with the
    /// request JSON, and the second one appends the response JSON to it. The query mapping and the
    /// webhook-notification mapping both set the payment fields and StatusPixCob_Ptc. All methods
    /// change the passed instance in place, and the log mapper also returns it.
    /// </summary>
    public static class TransacaoPixBradescoConfiguration
    {
        /// <summary>
        /// Copies the txid and payer name, then builds a pipe-marked text from infoAdicionais in
        /// four fixed groups: PARCELA, ITEM, MULTA, JUROS. Each group takes only entries whose nome
        /// matches exactly, including case, and entries with any other nome are left out of the
        /// text.
        /// </summary>
        public static void MapRegistroPixBradescoParaTransacaoPix(  this TransacaoPix transacao, BradescoPix pixBradesco)
        {
            transacao.Txid_Ptc = pixBradesco.TxId;
            // The "ENVIO: " prefix marks where the request ends, so that the registration-response
            // mapping can append "RESPOSTA: " and its JSON to this same field.
            transacao.JsonRegistro_Ptc = "ENVIO: " + SerializacaoCustom.SerializarObjeto(pixBradesco);
            transacao.NomePagador_Ptc = pixBradesco.devedor.nome;

            StringBuilder full = new StringBuilder();

            // Each group filters the whole list again, so entries keep their list order within a
            // group. An empty group writes only its header lines.
            var parcelas = pixBradesco.infoAdicionais.ToList().Where(x => x.nome == "PARCELA");
            full.AppendLine("Parcela(s) que estão sendo pagas por este PIX: |");
            foreach (var item in parcelas)
            {
                // Example: PARCELA values "1" and "2" produce the lines "  1 |" and "  2 |" under
                // the header.
                full.AppendLine($"  {item.valor} |");
            }

            var itens = pixBradesco.infoAdicionais.ToList().Where(x => x.nome == "ITEM");
            full.AppendLine("|");
            full.AppendLine("Itens das parcelas acima: |");
            foreach (var item in itens)
            {
                full.AppendLine($"  {item.valor} |");
            }

            var multa = pixBradesco.infoAdicionais.ToList().Where(x => x.nome == "MULTA");
            full.AppendLine("|");
            // Append, not AppendLine, keeps the value on the label's line. One MULTA entry of
            // "10,00" gives "APÓS VENCIMENTO SERÁ COBRADO MULTA DE R$:   10,00 |". With no MULTA
            // entry, the JUROS label follows on the same line.
            full.Append("APÓS VENCIMENTO SERÁ COBRADO MULTA DE R$: ");
            foreach (var item in multa)
            {
                full.AppendLine($"  {item.valor} |");
            }

            var juros = pixBradesco.infoAdicionais.ToList().Where(x => x.nome == "JUROS");
            // The juros label works the same way as the multa label: the first JUROS value, with
            // its trailing " |", lands on this line.
            full.Append("APÓS VENCIMENTO SERÁ COBRADO MORA DIÁRIA DE R$: ");
            foreach (var item in juros)
            {
                full.AppendLine($"  {item.valor} |");
            }

            transacao.DescricaoInfoAdicionais_Ptc = full.ToString();
        }

        private static CultureInfo ptBR = new CultureInfo("pt-BR");

        /// <summary>
        /// Applies the registration response. It sets a fixed status code, the revision, the
        /// payload location, the creation time, the copy-and-paste EMV text and the base64 QR code,
        /// and it sets the expiration seconds to zero.
        /// </summary>
        public static void MapRespotaRegistroBradescoParaTransacaoPix(this TransacaoPix transacao, RespostaBradescoRegistro resposta )
        {
            transacao.StatusPixCob_Ptc = (short)1;
            transacao.NumRevisao_Ptc = (short)resposta.RespostaRegistro.revisao;
            transacao.UrlPayloadLocation_Ptc = resposta.RespostaRegistro.cobv.loc.location;
            // DateTime.Parse reads the text with the current thread culture; the ptBR field is not
            // passed here.
            transacao.DataCriacao_ptc = DateTime.Parse(resposta.RespostaRegistro.cobv.calendario.criacao);
            // Appends to the value left by MapRegistroPixBradescoParaTransacaoPix. If that method
            // has not run first, the field holds only whatever it had before plus the response.
            transacao.JsonRegistro_Ptc = transacao.JsonRegistro_Ptc + "RESPOSTA: " + SerializacaoCustom.SerializarObjeto(resposta.RespostaRegistro);
            transacao.ExpiracaoSegundos_Ptc = 0;
            // Keeps year, month and day of the parsed creation time and sets the time of day to
            // midnight.
            transacao.DataCriacaoShort_Ptc = new DateTime(transacao.DataCriacao_ptc.Year, transacao.DataCriacao_ptc.Month, transacao.DataCriacao_ptc.Day);
            transacao.PixCopiaCola_Ptc = resposta.RespostaRegistro.emv;
            transacao.QRCodeBase64_Ptc = resposta.RespostaRegistro.base64;

        }

        /// <summary>
        /// Maps a status-query response by exact match on resposta.status. Only CONCLUIDA fills
        /// payment data, which comes from the first entry of resposta.pix. The two removal statuses
        /// change only StatusPixCob_Ptc.
        /// </summary>
        public static void MapRespostaBradescoParaTransacaoPixConsultaPix(   this TransacaoPix transacao, RespostaBradesco resposta, EnLocalOrigemProcessamento local)
        {
            switch (resposta.status)
            {
                case "CONCLUIDA":
                    // The stored code comes from the lookup by status name and origin, so the same
                    // status can store different codes for different origins.
                    transacao.StatusPixCob_Ptc = (short)EnStatusProcessamento.BuscarPorStatusELocalOrigem("CONCLUIDA", local).Codigo;

                    var itemPix = resposta.pix.FirstOrDefault();
                    transacao.DataHoraPagamento_Ptc = itemPix.horario;
                    // The amount arrives as text and is converted with FormatarStringParaDouble.
                    transacao.ValorPago_Ptc = itemPix.valor.FormatarStringParaDouble();
                    transacao.InfoPagador_Ptc = string.IsNullOrEmpty(itemPix.infoPagador) ? null : itemPix.infoPagador ;
                    // When a pagador is present, a non-empty cnpj wins; otherwise cpf is stored as
                    // it is, even if empty. Without a pagador, this field is null.
                    transacao.CpfCnpjPagador_Ptc = itemPix.pagador == null ? null : string.IsNullOrEmpty(itemPix.pagador.cnpj) ? itemPix.pagador.cpf : itemPix.pagador.cnpj ;
                    transacao.NomePagador_Ptc = itemPix.pagador == null ? null : string.IsNullOrEmpty(itemPix.pagador.nome) ? null : itemPix.pagador.nome;
                    transacao.Endtoendid_Ptc = itemPix.endToEndId;

                    break;
                case "REMOVIDA_PELO_PSP":
                    // A fixed code is stored here, unlike the other two cases, which look the code
                    // up by status and origin.
                    transacao.StatusPixCob_Ptc = (short)24;
                    break;
                case "REMOVIDA_PELO_USUARIO_RECEBEDOR":
                    transacao.StatusPixCob_Ptc = (short)EnStatusProcessamento.BuscarPorStatusELocalOrigem("REMOVIDA_PELO_USUARIO_RECEBEDOR", local).Codigo;
                    break;
                // Any other status leaves the transaction unchanged.
                default:
                    break;
            }


        }
        /// <summary>
        /// Fills a log entry for a bank response. Chave_ev joins company, bank, account and key
        /// from padrao.Parametro. Objeto_ev is "Resposta" plus nomeBanco. evento and origem pass
        /// through TratarDescricao, while resposta is stored unchanged.
        /// </summary>
        public static LogEventos MapRespostaBradescoParaObjetoLogErros(this LogEventos log, string resposta, string origem, string evento, PadraoCobranca padrao, string nomeBanco)
        {
            log.Chave_ev = $"Empresa {padrao.Parametro.Empresa_Ppc} Banco: {padrao.Parametro.Banco_Ppc} Conta: {padrao.Parametro.Conta_Ppc} Chave: {padrao.Parametro.Chave_Ppc}";
            log.Objeto_ev = "Resposta" + nomeBanco;
            // Stores only the date here. The time goes in Hora_ev, taken from the same clock
            // read.
            DateTime agora = DateTime.Now;
            log.Data_ev = new DateTime(agora.Year, agora.Month, agora.Day);

            log.Hora_ev = agora;

            log.Evento_ev = evento.TratarDescricao();
            log.Origem_ev = origem.TratarDescricao();
            log.Descricao_ev = resposta;

            // Returns the same instance it received, so the caller can chain the call or assign
            // it.
            return log;

        }


        /// <summary>
        /// Configura dados da notificacao de recebimento do bradesco recebida via webhook
        /// para a transacao de pix
        /// </summary>
        /// <param name="transacao"></param>
        /// <param name="notificacao"></param>
        public static void MapPixNotificaoRecebimentoBradescoParaTransacaoPix(  this TransacaoPix transacao, IPixNotificacaoRecebimentoBradesco notificacao)
        {
            // Payment data from the webhook is taken as it comes, and the status is set to the
            // EnBacen.Recebida code whatever the previous status was.
            transacao.ValorPago_Ptc = notificacao.valor.FormatarStringParaDouble();
            transacao.InfoPagador_Ptc = notificacao.infoPagador;
            transacao.DataHoraPagamento_Ptc = notificacao.horario;
            transacao.StatusPixCob_Ptc = (short)EnBacen.Recebida.Codigo;
            // Uses JsonRetornoPagamento_Ptc, not JsonRegistro_Ptc, so the registration request and
            // response text stays intact.
            transacao.JsonRetornoPagamento_Ptc = "NOTIFICAÇÃO RECEBIMENTO: " + SerializacaoCustom.SerializarObjeto(notificacao);
            transacao.Endtoendid_Ptc = notificacao.entToEndId;
            
            if(notificacao.pagador != null)
            {
                // cpf is checked after cnpj, so when both are filled, cpf is the value kept. This
                // is the reverse of the query mapping. When both are empty, the previous document
                // value stays.
                if (!String.IsNullOrEmpty(notificacao.pagador.cnpj))
                {
                    transacao.CpfCnpjPagador_Ptc = notificacao.pagador.cnpj;
                }
                if (!String.IsNullOrEmpty(notificacao.pagador.cpf))
                {
                    transacao.CpfCnpjPagador_Ptc = notificacao.pagador.cpf;
                }
                // The name is copied whenever a pagador exists, so it can overwrite an earlier
                // name with null or an empty string.
                transacao.NomePagador_Ptc = notificacao.pagador.nome;
            }
            
        }
    }
}

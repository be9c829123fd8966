/*
 * Copies data from the Sicoob PIX flow onto a TransacaoPix, one mapper per stage: outgoing
 * request, registration response, status query and payment notification. The request mapper
 * overwrites JsonRegistro_Ptc and the response mapper appends to it, so the request must be mapped
 * first. Unlike the Abc flow, the description also lists fine and interest values, and the QR
 * image is produced locally from the returned brcode with a factory-created IUAUImage.
 */
using Talledex.UAU.Cobranca.Services.Modelos;
using Talledex.UAU.Cobranca.Services.Modelos.PIX.Sicoob;
using Talledex.UAU.Cobranca.Services.Modelos.PIX.Sicoob.ObjetoDeValor;
using Talledex.UAU.Cobranca.Services.Modelos.StatusBacen;
using Talledex.UAU.Cobranca.Services.Modelos.StatusProcessamento;
using Talledex.UAU.Cobranca.Services.Tools;
using Talledex.UAU.Cobrancas.Services.Dominios;
using Talledex.UAU.Interfaces.Infra.GerenciadorArquivos.ImageFiles;
using Talledex.UAU.Injector.Clientes;
using System;
using System.Globalization;
using System.Linq;
using System.Text;

namespace Talledex.UAU.Cobranca.Services.Configuracoes.Sicoob
{
    public static class TransacaoPixSicoobConfiguration
    {
        private static CultureInfo ptBR = new CultureInfo("pt-BR");

        /// <summary>
        /// Builds the same PARCELA and ITEM sections as the Abc mapper and adds MULTA and JUROS
        /// sections.
        /// </summary>
        public static void MapRegistroPixSicoobParaTransacaoPix(this TransacaoPix transacao, SicoobPix pixSicoob)
        {
            transacao.Txid_Ptc = pixSicoob.TxId;
            transacao.JsonRegistro_Ptc = "ENVIO: " + SerializacaoCustom.SerializarObjeto(pixSicoob);
            transacao.NomePagador_Ptc = pixSicoob.devedor.nome;

            //Build of PIX description
            var descricao = new StringBuilder();

            //Parcels infos
            var tagsInfos = pixSicoob.infoAdicionais.ToList().Where(x => x.nome == "PARCELA");
            descricao.AppendLine("Parcela(s) que estão sendo pagas por este PIX: |");
            foreach (var info in tagsInfos)
            {
                descricao.AppendLine("  " + info.valor + " |");
            }

            //Items from parcels
            var tagsItens = pixSicoob.infoAdicionais.ToList().Where(x => x.nome == "ITEM");
            descricao.AppendLine("|");
            descricao.AppendLine("Itens das parcelas acima: |");
            foreach (var info in tagsItens)
            {
                descricao.AppendLine("  " + info.valor + " |");
            }

            //Fine
            var tagsMulta = pixSicoob.infoAdicionais.ToList().Where(x => x.nome == "MULTA");
            descricao.AppendLine("|");
            // Append leaves the label open, so the first MULTA value joins it on one line, as in
            // "...MULTA DE R$:   10,00 |". With no MULTA entry, the JUROS label follows on that
            // same line.
            descricao.Append("APÓS VENCIMENTO SERÁ COBRADO MULTA DE R$: ");
            foreach (var info in tagsMulta)
            {
                descricao.AppendLine("  " + info.valor + " |");
            }

            //Daily late interest
            var tagsJuros = pixSicoob.infoAdicionais.ToList().Where(x => x.nome == "JUROS");
            // No "|" separator line goes before this section, unlike the earlier ones.
            descricao.Append("APÓS VENCIMENTO SERÁ COBRADO MORA DIÁRIA DE R$: ");
            foreach (var info in tagsJuros)
            {
                descricao.AppendLine("  " + info.valor + " |");
            }

            transacao.DescricaoInfoAdicionais_Ptc = descricao.ToString();
        }

        public static void MapRespotaRegistroSicoobParaTransacaoPix(this TransacaoPix transacao, RespostaSicoobRegistro resposta)
        {
            // The image service is created on each call and is used only for the QR code below.
            IUAUImage imagemManager = FabricaServicos.CriarInstanciaObjeto<IUAUImage>();

            transacao.StatusPixCob_Ptc = 01;
            transacao.NumRevisao_Ptc = (short)resposta.RespostaRegistro.revisao;
            transacao.UrlPayloadLocation_Ptc = resposta.RespostaRegistro.location;
            transacao.DataCriacao_ptc = DateTime.Parse(resposta.RespostaRegistro.calendario.criacao);
            transacao.JsonRegistro_Ptc += "RESPOSTA: " + SerializacaoCustom.SerializarObjeto(resposta.RespostaRegistro);
            // The expiration is fixed at 0 and is not read from the response.
            transacao.ExpiracaoSegundos_Ptc = 0;
            transacao.DataCriacaoShort_Ptc = new DateTime(transacao.DataCriacao_ptc.Year, transacao.DataCriacao_ptc.Month, transacao.DataCriacao_ptc.Day);
            transacao.PixCopiaCola_Ptc = resposta.RespostaRegistro.brcode;
            // The same brcode feeds both the copy-paste text and the generated PNG, so the two
            // always encode the same payload.
            transacao.QRCodeBase64_Ptc = imagemManager.CreateQRCodeImagePNGFromTextToBase64(resposta.RespostaRegistro.brcode, 200, 200, 80);
        }

        /// <summary>
        /// Only CONCLUIDA and the two removal statuses change the transaction. Other statuses leave
        /// it as it was.
        /// </summary>
        public static void MapRespostaSicoobParaTransacaoSicoobConsultaPix(this TransacaoPix transacao, RespostaSicoob resposta, EnLocalOrigemProcessamento local)
        {
            switch (resposta.status)
            {
                case "CONCLUIDA":
                    transacao.StatusPixCob_Ptc = (short)EnStatusProcessamento.BuscarPorStatusELocalOrigem("CONCLUIDA", local).Codigo;
                    var infoPagemento = resposta.pix.FirstOrDefault();
                    // The paid amount and the other payment data come from the first pix entry,
                    // not from the charge's own value.
                    transacao.ValorPago_Ptc = infoPagemento.valor.FormatarStringParaDouble();
                    transacao.DataHoraPagamento_Ptc = infoPagemento.horario;
                    transacao.Endtoendid_Ptc = infoPagemento.endToEndId;
                    break;
                case "REMOVIDA_PELO_PSP":
                    // Fixed code 24 is used here, independent of local.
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
        /// Mirrors the Abc notification mapper. It sets the amount, the payer, the time and the
        /// EnBacen.Recebida status, and stores the raw notification in JsonRetornoPagamento_Ptc.
        /// </summary>
        public static void MapPixNotificaoRecebimentoSicoobParaTransacaoPix(this TransacaoPix transacao, Interfaces.Sicoob.IPixNotificacaoRecebimentoSicoob notificacao)
        {
            transacao.ValorPago_Ptc = notificacao.valor.FormatarStringParaDouble();
            transacao.InfoPagador_Ptc = notificacao.infoPagador;
            transacao.DataHoraPagamento_Ptc = notificacao.horario;
            transacao.StatusPixCob_Ptc = (short)EnBacen.Recebida.Codigo;
            transacao.JsonRetornoPagamento_Ptc = "NOTIFICAÇÃO RECEBIMENTO: " + SerializacaoCustom.SerializarObjeto(notificacao);
            transacao.Endtoendid_Ptc = notificacao.entToEndId;
            if (notificacao != null)
            {
                // If both documents are present, cpf overrides cnpj because it is assigned last.
                // If both are empty, the earlier CpfCnpjPagador_Ptc value stays.
                if (!string.IsNullOrEmpty(notificacao.pagador.cnpj))
                {
                    transacao.CpfCnpjPagador_Ptc = notificacao.pagador.cnpj;
                }
                if (!string.IsNullOrEmpty(notificacao.pagador.cpf))
                {
                    transacao.CpfCnpjPagador_Ptc = notificacao.pagador.cpf;
                }
                // Replaces the debtor name stored when the request was mapped.
                transacao.NomePagador_Ptc = notificacao.pagador.nome;
            }
        }
    }
}

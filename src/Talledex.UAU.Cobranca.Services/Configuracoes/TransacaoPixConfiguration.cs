/*
 * Builds and updates TransacaoPix records across a Pix charge's life, and maps bank responses onto
 * IResultado and log entries. A transaction is first filled from the generic DTO and the billing
 * pattern, then the Itaú mappings add the sent request, the registration response, later status
 * queries and payment notifications. JsonRegistro_Ptc is built across calls: the request mapping
 * starts it with "ENVIO: " and the response mapping appends the response parts. Result mappings
 * set success, code and messages from the HTTP outcome, list violations on failure and copy QR
 * code data per bank.
 */
using Talledex.UAU.Cobrancas.Services.Dominios;
using Talledex.UAU.Cobranca.Services.Dados;
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Cobranca.Services.Interfaces.Itau;
using Talledex.UAU.Cobranca.Services.Modelos;
using Talledex.UAU.Cobranca.Services.Modelos.PIX.Abc.ObjetoDeValor;
using Talledex.UAU.Cobranca.Services.Modelos.PIX.Bradesco.ObjetoDeValor;
using Talledex.UAU.Cobranca.Services.Modelos.PIX.Itau;
using Talledex.UAU.Cobranca.Services.Modelos.PIX.Itau.ObjetoDeValor;
using Talledex.UAU.Cobranca.Services.Modelos.PIX.ObjetoDeValor;
using Talledex.UAU.Cobranca.Services.Tools;
using System;
using System.Linq;
using System.Text;

namespace Talledex.UAU.Cobranca.Services.Configuracoes
{
    public static class TransacaoPixConfiguration
    {
        /// <summary>
        /// Appends one parcel per DTO parcel to either Parcelas or ParcelasProposta, so calling it
        /// twice on the same transaction duplicates the parcels; both lists and
        /// InfoCobranca.Parcelas must be non-null.
        /// </summary>
        public static void MapDtoGenericoParaTransacaoPix(this TransacaoPix transacao, IDTOPixGenerico dtoPix)
        {
            // Revision starts at 0 and is replaced by the bank's revision when the registration
            // response is mapped.
            transacao.NumRevisao_Ptc = 0;
            transacao.ClienteVen_Ptc = dtoPix.CodigoCliente;
            // The casts to short wrap values outside the short range unless checked arithmetic is
            // enabled.
            transacao.EmpresaPixEmissor_ptc = (short)dtoPix.CodigoEmpresa;
            transacao.BancoPixEmissor_ptc = (short)dtoPix.CodigoBanco;
            // Creation date is provisionally the due date; the Itaú registration mapping replaces
            // it with the bank's creation time.
            transacao.DataCriacao_ptc = dtoPix.Calendario.DataVencimento;
            // Total is the sum of value plus surcharge minus discount per parcel, e.g. (100 + 5 -
            // 10) + (50 + 0 - 0) = 145; an empty parcel list gives 0.
            transacao.ValorTotalCob_Ptc = dtoPix.InfoCobranca.Parcelas.Sum(x => (x.ValorParcela + x.ValorAcrecimo) - x.ValorDesconto);
            transacao.InfoPagador_Ptc = dtoPix.SolicitacaoPagador;
            transacao.CpfCnpjPagador_Ptc = dtoPix.Devedor.CpfCnpj;
            transacao.DataVencimento_Ptc = dtoPix.Calendario.DataVencimento;
            transacao.DataCalculo_Ptc = dtoPix.DataCalculo;
            // True for every contract type other than ByVenda, matching the branch below that
            // fills ParcelasProposta instead of Parcelas.
            transacao.TipoTransacao_Ptc = dtoPix.TipoContrato != EnContrato.ByVenda;

            if (dtoPix.TipoContrato == EnContrato.ByVenda)
            {
                foreach (var parcela in dtoPix.InfoCobranca.Parcelas)
                {
                    var parcelaPix = new ParcelaPix();
                    parcelaPix.Obra_Ptcp = parcela.Obra;
                    parcelaPix.NumVend_Ptcp = parcela.NumVenda;
                    parcelaPix.NumParc_Ptcp = parcela.NumParcela;
                    parcelaPix.NumParcGer_Ptcp = parcela.NumParcelaGeral;
                    parcelaPix.Tipo_Ptcp = parcela.TipoParcela;
                    parcelaPix.Empresa_Ptcp = parcela.Empresa;
                    parcelaPix.DataVencimento_Ptcp = parcela.DataVencimento;
                    parcelaPix.ValorParcela_Ptcp = parcela.ValorParcela;
                    parcelaPix.Antecipacao_Ptcp = parcela.Antecipacao;
                    parcelaPix.ValorDesconto_Ptcp = parcela.ValorDesconto;
                    parcelaPix.ValorAcrecimo_Ptcp = parcela.ValorAcrecimo;

                    transacao.Parcelas.Add(parcelaPix);
                }
            }
            else
            {
                foreach (var parcela in dtoPix.InfoCobranca.Parcelas)
                {
                    // Proposal parcels take the proposal number from NumVenda and have no Obra
                    // field, unlike the sale parcels above.
                    var parcelaPix = new ParcelaPropostaPix();
                    parcelaPix.NumProp_Ptcpp= parcela.NumVenda;
                    parcelaPix.NumParc_Ptcpp= parcela.NumParcela;
                    parcelaPix.Tipo_Ptcpp = parcela.TipoParcela;
                    parcelaPix.NumParcGer_Ptcpp= parcela.NumParcelaGeral;
                    parcelaPix.Empresa_Ptcpp = (short)parcela.Empresa;
                    parcelaPix.DataVencimento_Ptcpp = parcela.DataVencimento;
                    parcelaPix.ValorParcela_Ptcpp = parcela.ValorParcela;
                    parcelaPix.Antecipacao_Ptcpp = parcela.Antecipacao;
                    parcelaPix.ValorAcrescimo_Ptcpp = parcela.ValorAcrecimo;
                    parcelaPix.ValorDesconto_Ptcpp = parcela.ValorDesconto;

                    transacao.ParcelasProposta.Add(parcelaPix);
                }
            }
            
            
        }

        /// <summary>
        /// Copies the emitting account, Pix key and billing-pattern number from
        /// padraoCobranca.Parametro, which must be non-null.
        /// </summary>
        public static void MapPadraoCobrancaParaTransacaoPix(this TransacaoPix transacao, PadraoCobranca padraoCobranca)
        {
            transacao.ContaPixEmissor_ptc = padraoCobranca.Parametro.Conta_Ppc;
            transacao.ChavePixEmissor_ptc = padraoCobranca.Parametro.Chave_Ppc;
            transacao.NumPadraoCob_Ptc = padraoCobranca.Parametro.Num_Ppc;
            
        }

    }

    public static class ResultadoPixServicoWeb
    {

        /// <summary>
        /// Same pattern as the intermediary mapping, but the failure header refers to Pix
        /// registration, descriptions come from EnHttpCode, and each status line ends with ". Banco
        /// " plus the given bank name.
        /// </summary>
        public static void MapResultadoServicoWebParaResultado(this IResultado resultado, ResultadoServicosWeb resultadoWeb, string banco)
        {
            if (resultadoWeb.IsSuccessful)
            {
                resultado.Codigo = Convert.ToInt32(resultadoWeb.StatusCode);
                resultado.Sucesso = resultadoWeb.IsSuccessful;
                resultado.Mensagens.AppendLine(resultadoWeb.Texto);
            }
            else
            {
                resultado.Codigo = Convert.ToInt32(resultadoWeb.StatusCode);
                resultado.Sucesso = resultadoWeb.IsSuccessful;
                resultado.Mensagens.AppendLine("Erro ao realizar o registro do pix:");
                resultado.NotificacaoDeErros.AppendLine(resultadoWeb.StatusCode + " - " + Modelos.StatusCode.EnHttpCode.GetStatusCode(resultadoWeb.StatusCode).Descricao + $". Banco {banco}");
                resultado.Mensagens.AppendLine(resultadoWeb.StatusCode + " - " + Modelos.StatusCode.EnHttpCode.GetStatusCode(resultadoWeb.StatusCode).Descricao + $". Banco {banco}");
            }
        }
        
        /// <summary>
        /// On failure writes one line per violation with property, value and reason; only violacoes
        /// is checked for null, so inconsistencia itself must be non-null.
        /// </summary>
        public static void MapResultadoServicoWebInconsistenciaParaResultado(this IResultado resultado, ResultadoServicosWeb resultadoWeb,
            RespostaRegistroInconsistencia inconsistencia)
        {
            if (!resultadoWeb.IsSuccessful && inconsistencia.violacoes != null)
            {
                foreach (var item in inconsistencia.violacoes)
                {
                    resultado.Mensagens.AppendLine($"Propriedade: { item.propriedade}, Valor: {item.valor}, Motivo: {item.razao}");
                }
            }
        }

        public static void MapResultadoServicoWebInconsistenciaParaResultadoAbc(this IResultado resultado, ResultadoServicosWeb resultadoWeb,
        Modelos.PIX.Abc.ObjetoDeValor.RespostaAbcRegistroInconsistencia inconsistencia)
        {
            // Unlike the generic version, a null inconsistencia is accepted here, and each
            // violation yields only its reason.
            if (!resultadoWeb.IsSuccessful && inconsistencia != null && inconsistencia.violacoes != null)
            {
                foreach (var item in inconsistencia.violacoes)
                {
                    resultado.Mensagens.AppendLine($"Motivo: {item.razao}");
                }
            }
        }

        /// <summary>
        /// Itaú and Bradesco responses carry same-named link, EMV and image fields, so they are
        /// copied one to one.
        /// </summary>
        public static void MapRespostaItauQRCodeParaResultado(this IResultado resultado, RespostaItauQRCode resposta)
        {
            resultado.pixLink = resposta.pix_link;
            resultado.emv = resposta.emv;
            resultado.imagemBase64 = resposta.imagem_base64;
        }

        public static void MapRespostaBradescoQRCodeParaResultado(this IResultado resultado, RespostaBradescoQRCode resposta)
        {
            resultado.pixLink = resposta.pix_link;
            resultado.emv = resposta.emv;
            resultado.imagemBase64 = resposta.imagem_base64;
        }

        public static void MapRespostaAbcQRCodeParaResultado(this IResultado resultado, RespostaAbcQRCode resposta)
        {
            // The ABC response has no link field: txId is stored in pixLink and the copy-and-paste
            // code in emv.
            resultado.pixLink = resposta.txId;
            resultado.emv = resposta.pixCopiaECola;
            resultado.imagemBase64 = resposta.imagemBase64;
        }

        #region Logs
        /// <summary>
        /// Fills a log entry for a bank response and returns the same instance so the call can be
        /// chained.
        /// </summary>
        public static Dominios.LogEventos MapRespostaParaObjetoLogErros(this Dominios.LogEventos log, string resposta, string origem, string evento, PadraoCobranca padrao, string nomeBanco)
        {
            // Key is company-bank/account_key, e.g. company 1, bank 7, account "123", key "k" give
            // "1-7/123_k".
            log.Chave_ev = $"{padrao.Parametro.Empresa_Ppc}-{padrao.Parametro.Banco_Ppc}/{padrao.Parametro.Conta_Ppc}_{padrao.Parametro.Chave_Ppc}";
            log.Objeto_ev = "Resposta"+nomeBanco;
            // DateTime.Now is read once so Data_ev (date at midnight) and Hora_ev (full timestamp)
            // describe the same instant.
            DateTime agora = DateTime.Now;
            log.Data_ev = new DateTime(agora.Year, agora.Month, agora.Day);
            log.Hora_ev = agora;
            log.Evento_ev = evento.TratarDescricao();
            log.Origem_ev = origem.TratarDescricao();
            log.Descricao_ev = resposta;
            return log;
        }
        #endregion
    }

    namespace Itau
    {
        public static class TransacaoPixItauConfiguration
        {
            /// <summary>
            /// Must run before the registration response mapping, because JsonRegistro_Ptc is reset
            /// here to "ENVIO: " plus the serialized request and later mappings append to it.
            /// </summary>
            public static void MapRegistroPixItauParaTransacaoPix(this TransacaoPix transacao, ItauPix pixItau)
            {
                transacao.Txid_Ptc = pixItau.TxId;

                transacao.JsonRegistro_Ptc = "ENVIO: " + pixItau.SerializarObjeto();
                transacao.NomePagador_Ptc = pixItau.devedor.nome;

                // Builds a text with the PARCELA entries first, then a "|" line and the ITEM
                // entries, each line indented and ending in " |"; with no such entries only the
                // headers remain.
                var parcelas = pixItau.infoAdicionais.Where(x => x.nome == "PARCELA");
                StringBuilder texto = new StringBuilder();
                texto.AppendLine("Parcela(s) que estão sendo pagas por este PIX: |");
                foreach (var item in parcelas)
                {
                    texto.AppendLine("  "+item.valor + " |");
                }

                var parcelasDescricao = pixItau.infoAdicionais.Where(x => x.nome == "ITEM");
                texto.AppendLine("|");
                texto.AppendLine("Itens das parcelas acima: |");
                foreach (var item in parcelasDescricao)
                {
                    texto.AppendLine("  " + item.valor + " |");
                }

                transacao.DescricaoInfoAdicionais_Ptc = texto.ToString();

            }

            /// <summary>
            /// Requires RespostaRegistro to be non-null; the TxId and QR code query responses are
            /// optional and only add data when present.
            /// </summary>
            public static void MapRespotaRegistroItauParaTransacaoPix(this TransacaoPix transacao, RespostaItauRegistro resposta)
            {
                // Status code 1 is set unconditionally once a registration response is mapped.
                transacao.StatusPixCob_Ptc = 1;
                transacao.NumRevisao_Ptc = (short)resposta.RespostaRegistro.revisao;
                transacao.UrlPayloadLocation_Ptc = resposta.RespostaRegistro.location;
                // DateTime.Parse uses the current culture and throws FormatException when the
                // creation text cannot be parsed, leaving the remaining fields unset.
                transacao.DataCriacao_ptc = DateTime.Parse(resposta.RespostaRegistro.calendario.criacao);
                // Appends the response after the "ENVIO: " text set by the request mapping, with
                // no separator between segments.
                transacao.JsonRegistro_Ptc = transacao.JsonRegistro_Ptc + "RESPOSTA: " + resposta.RespostaRegistro.SerializarObjeto();
                transacao.ExpiracaoSegundos_Ptc = resposta.RespostaRegistro.calendario.expiracao.StringToInt();
                // Date-only copy of the creation time parsed above, so it depends on that line
                // running first.
                transacao.DataCriacaoShort_Ptc = new DateTime(transacao.DataCriacao_ptc.Year, transacao.DataCriacao_ptc.Month, transacao.DataCriacao_ptc.Day);
                if (resposta.RespostaTxId != null)
                {
                    transacao.JsonRegistro_Ptc = transacao.JsonRegistro_Ptc
                    + "CONSULTA_POR_TXID: " + resposta.RespostaTxId.SerializarObjeto();

                }
                if (resposta.RespostaQrCode != null)
                {
                    transacao.PixCopiaCola_Ptc = resposta.RespostaQrCode.emv;
                    transacao.QRCodeBase64_Ptc = resposta.RespostaQrCode.imagem_base64;
                    transacao.JsonRegistro_Ptc = transacao.JsonRegistro_Ptc
                        + "CONSULTA_POR_QRCODE: " + resposta.RespostaQrCode.SerializarObjeto();
                }
            }

            /// <summary>
            /// Brazilian Portuguese culture, created once when the class is initialized and shared
            /// by every call.
            /// </summary>
            static System.Globalization.CultureInfo ptBR = new System.Globalization.CultureInfo("pt-BR");

            /// <summary>
            /// Updates status and payment data from an Itaú query response; statuses not listed in
            /// the switch leave the transaction unchanged.
            /// </summary>
            public static void MapRespostaItauParaTransacaoPixConsultaPix(this TransacaoPix transacao, RespostaItau resposta, EnLocalOrigemProcessamento local)
            {
                try
                {
                    switch (resposta.status)
                    {
                        case "CONCLUIDA":
                            // The stored code is resolved through EnStatusProcessamento from the
                            // status text and the processing origin, so the same bank status can
                            // map to different codes per origin.
                            transacao.StatusPixCob_Ptc = (short)Modelos.StatusProcessamento.EnStatusProcessamento.BuscarPorStatusELocalOrigem("CONCLUIDA", local).Codigo;
                            transacao.ValorPago_Ptc = resposta.valor.original.FormatarStringParaDouble();


                            // Only the first pix entry supplies the payment time and end-to-end
                            // id, so the list must be non-null and hold at least one entry.
                            var pixesRegistrados = resposta.pix.FirstOrDefault();
                            transacao.DataHoraPagamento_Ptc = pixesRegistrados.horario;
                            transacao.Endtoendid_Ptc = pixesRegistrados.endToEndId;

                            break;
                        case "REMOVIDA_PELO_PSP":
                            // This status is stored as the fixed code 24 rather than looked up by
                            // origin.
                            transacao.StatusPixCob_Ptc = 24;
                            break;
                        case "REMOVIDA_PELO_USUARIO_RECEBEDOR":
                            transacao.StatusPixCob_Ptc = (short)Modelos.StatusProcessamento.EnStatusProcessamento.BuscarPorStatusELocalOrigem("REMOVIDA_PELO_USUARIO_RECEBEDOR", local).Codigo;
                            break;
                    }
                }
                catch (Exception)
                {
                    throw;
                }

            }

            #region Logs
            /// <summary>
            /// Same as MapRespostaParaObjetoLogErros called with bank name "Itau": Objeto_ev is
            /// fixed to "RespostaItau".
            /// </summary>
            public static Dominios.LogEventos MapRespostaItauParaObjetoLogErros(this Dominios.LogEventos log, string resposta, string origem, string evento, PadraoCobranca padrao)
            {
                log.Chave_ev = $"{padrao.Parametro.Empresa_Ppc}-{padrao.Parametro.Banco_Ppc}/{padrao.Parametro.Conta_Ppc}_{padrao.Parametro.Chave_Ppc}";
                log.Objeto_ev = "RespostaItau";
                DateTime agora = DateTime.Now;
                log.Data_ev = new DateTime(agora.Year, agora.Month, agora.Day);
                log.Hora_ev = agora;
                log.Evento_ev = evento.TratarDescricao();
                log.Origem_ev = origem.TratarDescricao();
                log.Descricao_ev = resposta;
                return log;
            }
            #endregion

            #region Notificação PIX
            public static void MapPixNotificaoRecebimentoItauParaTransacaoPix(this TransacaoPix transacao, IPixNotificacaoRecebimentoItau notificacao)
            {
                // Marks the charge received with the EnBacen.Recebida code and overwrites
                // JsonRetornoPagamento_Ptc rather than appending to it.
                transacao.ValorPago_Ptc = notificacao.valor.FormatarStringParaDouble();
                transacao.InfoPagador_Ptc = notificacao.infoPagador;
                transacao.DataHoraPagamento_Ptc = notificacao.horario;
                transacao.StatusPixCob_Ptc = (short)Modelos.StatusBacen.EnBacen.Recebida.Codigo;
                transacao.JsonRetornoPagamento_Ptc = "NOTIFICAÇÃO RECEBIMENTO: " + notificacao.SerializarObjeto();
                transacao.Endtoendid_Ptc = notificacao.entToEndId;
                if (notificacao != null)
                {
                    // When both CNPJ and CPF are filled the CPF wins because it is assigned last;
                    // when neither is, the document set from the DTO stays.
                    if (!string.IsNullOrEmpty(notificacao.pagador.cnpj))
                        transacao.CpfCnpjPagador_Ptc = notificacao.pagador.cnpj;
                    if (!string.IsNullOrEmpty(notificacao.pagador.cpf))
                        transacao.CpfCnpjPagador_Ptc = notificacao.pagador.cpf;

                    transacao.NomePagador_Ptc = notificacao.pagador.nome;
                }
            }
            #endregion
        }
    }
}

/*
 * Keeps the receivables registry in step with local sales data. It reads the sales the service
 * lists as pending, fetches what the registry holds for them, compares them field by field, and
 * sends back only the entries that differ, marked with operation "A". Parcels are compared and
 * sent one at a time within each sale. Changed contracts are gathered across all sales and sent in
 * one batch per map through AtualizarContratoVendaCerc, which logs each response and records
 * accepted contracts. Other helpers convert local records into registry DTOs, map series, payment
 * and bank codes to registry codes, and send project and tower data while collecting validation
 * errors.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.RegistroRecebiveis.Enumeradores;
using Talledex.UAU.RegistroRecebiveis.Interfaces;
using Talledex.UAU.RegistroRecebiveis.Modelos;
using Talledex.UAU.RegistroRecebiveis.Modelos.DtoCerc;
using Talledex.UAU.Helpers.Execucao;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using System.Threading.Tasks;
using Newtonsoft.Json.Linq;
using Talledex.UAU.RegistroRecebiveis.Interfaces.InterfaceCerc;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.RegistroRecebiveis
{
    partial class RegistroRecebiveis : ApiBase, IRegistroRecebiveis
    {
        #region Envio de parcelas de recebiveis para CERC

        /// <summary>
        /// For each pending sale, fetches the registry's parcels and the local parcels and pairs
        /// them by the built parcel id. A parcel is sent when its resource application, due date,
        /// correction index or correction differs, with one request per parcel. A parcel missing
        /// from the registry list or from the local query is skipped, so this only updates entries
        /// the registry already holds.
        /// </summary>
        public string TransmitirAlteracaoParametrosParcela()
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                string msgException = "";
                string[] solutix2 = null;

                IRegistroRecebiveisService service = uow.NewService<IRegistroRecebiveisService>();
                List<int> listaMap = new List<int>();
                // Read once, so every parcel sent in this run is attributed to the same user.
                string usuariLogado = ContextoSeguranca.UsuarioUAU;
                var parcelasPendentesTransmissao = service.ConsultarVendasParamentroParcelasAlteradas();

                foreach (IVendaParametroParcelaAlteradaDto parcelaTransmitida in parcelasPendentesTransmissao)
                {
                    int empresa = parcelaTransmitida.Empresa;
                    string obra = parcelaTransmitida.Obra;
                    int venda = parcelaTransmitida.NumeroVenda;
                    int numMapa = parcelaTransmitida.NumeroMapa;
                    string refExtEmpreendimento = parcelaTransmitida.RefExtEmpreendimento;

                    // Example: Empresa 1, Obra "A10" and NumeroVenda 25 give "1-A10/25". The same
                    // id feeds both CalcularDadosCerc calls, which differ only in the final flag,
                    // and the two results are passed to the local parcel query below.
                    string idUnicoProjeto = $"{empresa}-{obra}/{venda}";
                    string cipProjeto = CalcularDadosCerc(idUnicoProjeto, out solutix2, false);
                    string cepProjeto = CalcularDadosCerc(idUnicoProjeto, out solutix2, true);

                    var dados = service.ConsultarRegistroRecebiveisParcelaContrato(empresa, obra, venda, cipProjeto, cepProjeto);
                    // The registry's current parcels for this map and project reference, as raw
                    // JSON text.
                    string pt = ConsultarParcelasCerc(numMapa, refExtEmpreendimento).Content;

                    // The local parcels drive the inner loop. Each one is looked up both in the
                    // registry list and in dados.
                    var parcelasUAU = service.ConsultarParcelasAReceber(parcelaTransmitida.RefExtEmpreendimento);

                    RetornoCerc<List<ParcelaCercDto>> registroRecebiveis = new RetornoCerc<List<ParcelaCercDto>>();
                    if (!string.IsNullOrEmpty(pt))
                    {
                        registroRecebiveis.conteudo = JsonDeserializar<List<ParcelaCercDto>>(pt);
                    }

                    // parcelasTransmitidas stays null when the registry returned nothing, and the
                    // lookup inside the parcel loop then finds no entry.
                    var parcelasTransmitidas = registroRecebiveis.conteudo;

                    foreach (IParcelasAReceberDto parcelaAtualizar in parcelasUAU)
                    {
                        ParcelaCercDto enviarDados = new ParcelaCercDto();
                        // The map is stored on the local parcel because the send below reads it
                        // from there.
                        parcelaAtualizar.Mapa = numMapa;
                        // Example: Empresa 1, Obra "A10", Venda 25, Parcela 3 and TipoParcela "P"
                        // give "1-A10-25.3.3-P", with the parcel number written twice. This text
                        // must match the registry's identificadorUnicoParcelaCerc exactly, or the
                        // parcel finds no pair.
                        parcelaAtualizar.IdUnicoParcelaCerc = string.Format(
                            "{0}-{1}-{2}.{3}.{4}-{5}",
                                parcelaAtualizar.Empresa,
                                parcelaAtualizar.Obra,
                                parcelaAtualizar.Venda,
                                parcelaAtualizar.Parcela,
                                parcelaAtualizar.Parcela,
                                parcelaAtualizar.TipoParcela
                        );

                        // Created fresh for each parcel. Its values are only counted, because the
                        // payload is filled from dadosExternosEParcela directly.
                        Dictionary<string, object> diferencas = new Dictionary<string, object>();
                        if (parcelasUAU.Count() > 0)
                        {

                            // The null-conditional operator keeps a missing registry list from
                            // throwing. When several entries share the id, FirstOrDefault takes
                            // the first, and it returns null when none match.
                            var parcelaTransmitidaCercDto = parcelasTransmitidas?.Where(x =>
                                x.identificadorUnicoParcelaCerc == parcelaAtualizar.IdUnicoParcelaCerc)
                                .FirstOrDefault();

                            // The same id lookup runs in the local query result, and null here
                            // also skips the parcel.
                            var dadosExternosEParcela = dados.Where(x =>
                                x.IdentificadorUnicoParcelaCerc == parcelaAtualizar.IdUnicoParcelaCerc)
                                .FirstOrDefault();

                            // A parcel is compared only when both lookups succeeded. Otherwise
                            // diferencas stays empty and nothing is sent for this parcel.
                            if (parcelaTransmitidaCercDto != null && dadosExternosEParcela != null && !parcelaAtualizar.Equals(parcelaTransmitidaCercDto) && parcelaAtualizar != null)
                            {

                                // Only parcels found in the registry's list and in the separate
                                // query for dadosExternosEParcela reach this comparison.
                                if (!parcelaTransmitidaCercDto.aplicacaoRecurso.Equals(dadosExternosEParcela.AplicacaoRecurso))
                                {
                                    diferencas.Add("aplicacaoRecurso", dadosExternosEParcela.AplicacaoRecurso ?? "");
                                }

                                // The registry keeps the due date as text, so the local date is
                                // formatted as yyyy-MM-dd before comparing. A null local date
                                // gives null, which counts as a difference against a registry date
                                // that is set.
                                if (!parcelaTransmitidaCercDto.dataVencimento.Equals(dadosExternosEParcela.DataVencimento?.ToString("yyyy-MM-dd")))
                                {
                                    diferencas.Add("dataVencimento", $"{dadosExternosEParcela.DataVencimento}");
                                }



                                // This test adds the index when the two values differ, like the
                                // other field checks.
                                if (!parcelaTransmitidaCercDto.indiceCorrecao.Equals(dadosExternosEParcela.IndiceCorrecao))
                                {
                                    diferencas.Add("indiceCorrecao", dadosExternosEParcela.IndiceCorrecao ?? "");
                                }

                                // The comparison uses the unrounded local value, while the payload
                                // sends it rounded to two decimals, so 12.3456 is sent as 12.35.
                                if (parcelaTransmitidaCercDto.correcao != dadosExternosEParcela.Correcao)
                                {
                                    diferencas.Add("correcao", $"{Math.Round(dadosExternosEParcela.Correcao, 2)}");
                                }

                                // When any field differs, the registry's DTO is updated with the
                                // local values and taken as the payload, and the map number is queued.
                                // The registry returns the status by name ("ABERTA"), while a send
                                // takes the local code, and an update is sent with operation "A".
                                if (diferencas.Count > 0)
                                {
                                    parcelaAtualizar.ReferenciaExterna = parcelaAtualizar.ReferenciaExterna;

                                    // The registry's own DTO is reused, so every field not
                                    // overwritten below goes back exactly as the registry returned
                                    // it.
                                    enviarDados = parcelaTransmitidaCercDto;
                                    enviarDados.tipoOperacao = "A";
                                    enviarDados.statusParcela = dadosExternosEParcela.StatusParcela;
                                    enviarDados.aplicacaoRecurso = dadosExternosEParcela.AplicacaoRecurso;
                                    enviarDados.dataVencimento = dadosExternosEParcela.DataVencimento?.ToString("yyyy-MM-dd");
                                    enviarDados.indiceCorrecao = dadosExternosEParcela.IndiceCorrecao;
                                    enviarDados.correcao = Math.Round(dadosExternosEParcela.Correcao, 2);
                                    listaMap.Add(parcelaAtualizar.Mapa);
                                }
                            }
                        }
                        // The send uses the map of the current parcel.
                        if (diferencas.Count > 0)
                        {
                            // Each differing parcel is sent in its own one-item list, tagged
                            // RecebimentoTotal, using the map stored on the parcel.
                            List<ParcelaCercDto> enviarCerc = new List<ParcelaCercDto>();
                            enviarCerc.Add(enviarDados);
                            AtualizarParcelasCerc(enviarCerc, usuariLogado, parcelaAtualizar.Mapa, TipoRegistroRecebiveis.RecebimentoTotal);
                            diferencas.Clear();
                        }
                    }
                }
                return msgException;
            }
        }

        /// <summary>
        /// Builds a new registry DTO for one parcel. Only aplicacaoRecurso comes from the
        /// transmitted DTO, via ConverterAplicacaoRecurso; every other field comes from the local
        /// record or from the two strings passed in. Nullable dates become yyyy-MM-dd text or null.
        /// Correcao, juros and the three value fields are rounded to two decimals, while mora,
        /// multa and principal are copied as they are. Series codes outside 0–9 and payment codes
        /// outside 1–9 become empty strings.
        /// </summary>
        public ParcelaCercDto ConverterParcelasRecebidasParcialmenteParaEnvio(
            ParcelaCercDto transmitido, IRegistroRecebiveisParcelaContratoDto dadosEnvio, string statusparcla, string tipoOperacao)
        {
            ParcelaCercDto dto = new ParcelaCercDto()
            {
                aplicacaoRecurso = ConverterAplicacaoRecurso(transmitido.aplicacaoRecurso),
                correcao = Math.Round(dadosEnvio.Correcao,2),
                dataRecebimento = dadosEnvio.DataRecebimento == null ? null : dadosEnvio.DataRecebimento.Value.ToString("yyyy-MM-dd"),
                dataUltimaCorrecao = dadosEnvio.DataUltimaCorrecao == null ? null : dadosEnvio.DataUltimaCorrecao.Value.ToString("yyyy-MM-dd"),
                dataVencimento = dadosEnvio.DataVencimento == null ? null : dadosEnvio.DataVencimento.Value.ToString("yyyy-MM-dd"),
                gravameOnus = dadosEnvio.GravameOnus,
                idSpe = dadosEnvio.IdSpe,
                indiceCorrecao = dadosEnvio.IndiceCorrecao,
                juros = Math.Round(dadosEnvio.Juros,2),
                mora = dadosEnvio.Mora,
                multa = dadosEnvio.Multa,
                numeroParcela = dadosEnvio.NumeroParcela,
                principal = dadosEnvio.Principal,
                statusParcela = statusparcla,
                tipoOperacao = tipoOperacao,
                tipoPagamento = ObterTipoPagamento(dadosEnvio.TipoPagamento),
                tipoSerie = ObterTipoSerie(dadosEnvio.TipoSerie),
                valorCorrigido = Math.Round(dadosEnvio.ValorCorrigido,2),
                valorPresenteParcela = Math.Round(dadosEnvio.ValorPresenteParcela,2),
                valorRecebido = Math.Round(dadosEnvio.ValorRecebido,2)
            };
            return dto;
        }

        #endregion

        #region Envio Single

        #region Consulta Empreendimento CERC

        /// <summary>
        /// Validates the user for the map, then queries the registry using only the first entry of
        /// ContratoVendaDto. Any exception, including one from an empty contract list, is caught
        /// and returned as BadRequest with its message. On success the status is Accepted and the
        /// raw response is the valid result.
        /// </summary>
        public IResultValue<string> GetContratoVendaCerc(IEnvioEmpreendimentoCompletoDto dto, int mapProjeto)
        {

            var result = ResultValueEx.NewResultValue<string>();

            try
            {
                ValidarUsuario(mapProjeto);

                var consultarContrato = ConsumirRotaGetEmpreendimento(dto.ContratoVendaDto[0]);

                result.Status = StatusReturn.Accepted;
                result.AddResultValid(consultarContrato);

                return result;
            }
            catch (Exception ex)
            {
                result.Status = StatusReturn.BadRequest;
                result.AddMessage(ex.Message);

                return result;
            }

        }


        #endregion

        /// <summary>
        /// Overwrites the listed fields of the registry DTO with local values and returns that same
        /// instance, so the caller's list entry changes too. Fields not assigned here keep the
        /// registry's values. A missing signature date becomes an empty string, not null.
        /// </summary>
        public EnvioContratoVendaDto ConverterContratoVendaTransmitidoParaEnvio(EnvioContratoVendaDto transmitido, IContratoDto dadosEnvio)
        {
            transmitido.tipoOperacao = dadosEnvio.TipoOperacao;
            transmitido.referenciaExternaProjeto = dadosEnvio.ReferenciaExternaProjeto;
            transmitido.referenciaExternaContrato = dadosEnvio.ReferenciaExternaContrato;

            transmitido.quadraTorre = dadosEnvio.QuadraTorre;
            transmitido.unidade = dadosEnvio.Unidade;
            transmitido.porcentagemMoraMes = dadosEnvio.PorcentagemMoraMes;
            transmitido.porcentagemMulta = dadosEnvio.PorcentagemMulta;
            transmitido.dataAssinatura = dadosEnvio.DataAssinatura.HasValue ? dadosEnvio.DataAssinatura.Value.Date.ToString("yyyy-MM-dd") : string.Empty;
            transmitido.tipoContrato = dadosEnvio.TipoContrato;
            transmitido.valor = dadosEnvio.Valor;
            transmitido.metodoAmortizacao = dadosEnvio.MetodoAmortizacao;
            transmitido.indicePrecoPreObra = dadosEnvio.IndicePrecosPreObra;
            transmitido.indicePrecoPosObra = dadosEnvio.IndicePrecosPosObra;
            transmitido.jurosAA = dadosEnvio.Juros;
            transmitido.aplicacaoJuros = dadosEnvio.AplicacaoJuros;
            transmitido.valorDevolver = dadosEnvio.ValorDevolver;
            transmitido.statusContrato = dadosEnvio.StatusContrato;
            transmitido.jaRenegociado = dadosEnvio.JaRenegociado;
            transmitido.gravameOnus = dadosEnvio.GravameOnus;
            transmitido.domicilioBancario = dadosEnvio.DomicilioBancario;
            transmitido.bloqueioFaturamentoContrato = dadosEnvio.BloqueioFaturamentoContrato;
            transmitido.idSpe = dadosEnvio.idSpe;
            transmitido.empresa = dadosEnvio.Empresa;
            transmitido.obra = dadosEnvio.Obra;
            transmitido.venda = dadosEnvio.Venda;

            return transmitido;
        }

        #region Atualizacao Dados Contrato Venda

        /// <summary>
        /// Sends each contract in the batch and treats HTTP 200 or 201 as success. Successes are
        /// logged as Sucesso and recorded as transmitted; any other code logs that contract's
        /// errors as Falha. The final status is BadRequest when any contract returned errors and
        /// Accepted otherwise. An exception, such as a response with no entries, stops the loop and
        /// returns BadRequest with false as the value.
        /// </summary>
        public IResultValue<bool> AtualizarContratoVendaCerc(
            IEnvioEmpreendimentoCompletoDto dto,
            string usuarioLogado,
            int mapProjeto,
            TipoRegistroRecebiveis tipoRegistro = TipoRegistroRecebiveis.Envio)
        {
            var result = ResultValueEx.NewResultValue<bool>();

            try
            {
                ValidarUsuario(mapProjeto);

                var errosRetorno = new List<Modelos.ErrosRetorno>();
                var dadosTransmitidos = new StringBuilder();
                var dadosErro = string.Empty;

                foreach (var contrato in dto.ContratoVendaDto)
                {
                    // Stays 0 unless this is an Atualizacao run, so plain sends are logged without
                    // an identifier.
                    IdentificadorRegistroRecebiveis identificador = 0;
                    var responseContrato = ConsumirRota(contrato);
                    // Only the first response entry is read, since each call sends a single
                    // contract.
                    var codigoHttp = responseContrato.response[0].retorno.codigoHttp;

                    if (codigoHttp == 201 || codigoHttp == 200)
                    {
                        if (tipoRegistro == TipoRegistroRecebiveis.Atualizacao)
                        {
                            identificador = IdentificadorRegistroRecebiveis.ContratoAtualizacaoSucesso;
                        }

                        var dadosEnvio = ObterJsonEnvio(contrato).ToString();

                        // The project reference comes from the response content rather than the
                        // sent contract. It is logged with the payload JSON and the request JSON
                        // the response carries.
                        GravarLogRegistroRecebiveis(responseContrato.response[0].conteudo.referenciaExternaProjeto, dadosEnvio,
                                                                    responseContrato.JsonRequisicao, "", usuarioLogado, CategoriaRegistroRecebiveis.Contrato,
                                                                    StatusRegistroRecebiveis.Sucesso, tipoRegistro, identificador);

                        GravarContratoTransmitido(responseContrato.response[0].conteudo, responseContrato.JsonRequisicao, usuarioLogado, 0);
                        dadosTransmitidos.AppendLine("Transmissão do(s) contrato(s) realizada com sucesso.").AppendLine();

                    }
                    else
                    {
                        dadosTransmitidos.AppendLine("Falha na transmissão do contrato.").AppendLine();
                        var errosContrato = new List<Modelos.ErrosRetorno>();
                        // Only the first message's error list is read. Each error goes both into
                        // the batch-wide list and into this contract's own list.
                        foreach (var erro in responseContrato.response[0].retorno.mensagens[0].erros)
                        {
                            errosRetorno.Add(erro);
                            errosContrato.Add(erro);
                        }

                        // The log of this contract gets only its own errors; the final message
                        // below lists the errors of every contract.
                        dadosErro = ObterErroCerc(errosContrato);

                        if (tipoRegistro == TipoRegistroRecebiveis.Atualizacao)
                        {
                            identificador = IdentificadorRegistroRecebiveis.ContratoAtualizacaoFalha;
                        }

                        var dadosEnvio = ObterJsonEnvio(contrato).ToString();

                        GravarLogRegistroRecebiveis(responseContrato.response[0].conteudo.referenciaExternaProjeto, dadosEnvio,
                                                                    responseContrato.JsonRequisicao, dadosErro,
                                                                    usuarioLogado, CategoriaRegistroRecebiveis.Contrato,
                                                                    StatusRegistroRecebiveis.Falha, tipoRegistro,
                                                                    identificador);

                        result.Status = StatusReturn.BadRequest;
                    }
                }

                if (errosRetorno.Any())
                {
                    result.Status = StatusReturn.BadRequest;
                    // Every error in the batch is joined into one message by ObterErroCerc.
                    result.AddMessage($"Houve erros no processamento: {ObterErroCerc(errosRetorno)}");
                }
                else
                {
                    result.Status = StatusReturn.Accepted;
                }

                return result;
            }
            catch (Exception ex)
            {
                result.AddResultValid(false);
                result.Status = StatusReturn.BadRequest;
                result.AddMessage(ex.Message);

                return result;
            }
        }

        /// <summary>
        /// Returns a two-item list: the success flag as text ("True" or "False") and the
        /// accumulated messages. Local sales needing contract updates are compared with the
        /// registry's contracts, and changed contracts are gathered with their map numbers. Each
        /// map's group is then sent through AtualizarContratoVendaCerc as an Atualizacao.
        /// </summary>
        public List<string> TransmitirContratoVendaAtualizado()
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                List<IContratoVendaAtualizacaoDto> Atualizacao;
                Atualizacao = uow.NewService<IRegistroRecebiveisService>().ConsultarContratosVendasAtualizacao().ToList();

                // With nothing to update the result is "True" and an empty string, and no registry
                // call is made.
                if (Atualizacao.Count <= 0)
                {
                    return new List<string>()
                    {
                        true.ToString(),
                        ""
                    };
                }

                List<EnvioContratoVendaDto> ContratoVendaAtualizar = new List<EnvioContratoVendaDto>();
                List<int> listaNumMapaConfigEmpreendimento = new List<int>();

                bool sucesso = true;
                string retornoErro = "";

                var listaErrosRetorno = new List<string>();

                foreach (var contrato in Atualizacao)
                {
                    // The local contracts are read by this sale's map number, through a new
                    // service taken from the same unit of work.
                    var dadosContratosVendasUAU = uow.NewService<IRegistroRecebiveisService>().ConsultarRegistroRecebiveisContrato(contrato.NumMapa).ToList();

                    List<EnvioContratoVendaDto> ContratoVendaTransmitidas;
                    // The registry's contracts for this sale's project. An empty response gives an
                    // empty list, so that sale produces no updates.
                    ContratoVendaTransmitidas = ObterContratoVendaTransmitidas(contrato);

                    VerificarDiferencasEAtualizar(ContratoVendaAtualizar, listaNumMapaConfigEmpreendimento, contrato,
                        dadosContratosVendasUAU, ContratoVendaTransmitidas);
                }

                // Changed contracts are sent in one batch per map, each validated with its own
                // map number.
                foreach (int numMapa in listaNumMapaConfigEmpreendimento.Distinct().ToList())
                {
                    var dto = new Modelos.DtoCerc.EnvioEmpreendimentoCompletoDto();

                    // The two lists run in parallel: index i of the map list holds the map of
                    // contract i, because both are appended together under one lock. Example:
                    // contracts C1, C2 and C3 with maps 7, 9 and 7 give a batch of C1 and C3 for
                    // map 7.
                    dto.ContratoVendaDto = ContratoVendaAtualizar.Where((c, i) => listaNumMapaConfigEmpreendimento[i] == numMapa).ToList();

                    var retornoVendas = AtualizarContratoVendaCerc(dto, ContextoSeguranca.UsuarioUAU,
                                                                        numMapa, TipoRegistroRecebiveis.Atualizacao);

                    // Once any map's batch returns BadRequest, the flag stays false for the rest
                    // of the run.
                    if (retornoVendas.Status == Helpers.Execucao.StatusReturn.BadRequest && sucesso)
                    {
                        sucesso = false;
                    }

                    // Only the first contract of each batch is named. A batch of C1 and C3 for map
                    // 7 reports C1's references, followed by every message returned for the batch.
                    retornoErro +=  $"{dto.ContratoVendaDto[0].referenciaExternaProjeto}\nContrato: {dto.ContratoVendaDto[0].referenciaExternaContrato}\n{retornoVendas.GetMessages("\n")}";
                }

                listaErrosRetorno.Add(sucesso.ToString());
                listaErrosRetorno.Add(retornoErro);

                return listaErrosRetorno;
            }
        }

        /// <summary>
        /// Queries the registry with a one-entry contract list carrying only the project reference,
        /// since GetContratoVendaCerc reads just the first entry.
        /// </summary>
        private List<EnvioContratoVendaDto> ObterContratoVendaTransmitidas(IContratoVendaAtualizacaoDto contrato)
        {
            var dto = new Modelos.DtoCerc.EnvioEmpreendimentoCompletoDto();
            dto.ContratoVendaDto = new List<EnvioContratoVendaDto>();
            dto.ContratoVendaDto.Add(new EnvioContratoVendaDto { referenciaExternaProjeto = contrato.ReferenciaExtEmpreendimento });

            string contratosVenda = GetContratoVendaCerc(dto, contrato.NumMapa).Content;
            if (string.IsNullOrEmpty(contratosVenda))
            {
                return new List<EnvioContratoVendaDto>();
            }
            // A non-empty response is parsed as a JSON array of contracts.
            return JsonDeserializar<List<EnvioContratoVendaDto>>(contratosVenda);
        }

        /// <summary>
        /// Compares one sale's registry contracts with its local contracts in parallel, matching on
        /// referenciaExternaContrato. When ObterDiferencas finds a change, the converted DTO is
        /// queued together with the sale's map. The order of entries added by one call is not
        /// fixed, but the lock keeps each contract at the same index as its map number.
        /// </summary>
        private void VerificarDiferencasEAtualizar(List<EnvioContratoVendaDto> listaContratoVendaAtualizar,
           List<int> listaNumMapaConfigEmpreendimento,
           IContratoVendaAtualizacaoDto contrato,
           List<IContratoDto> dadosContratosVendasUAU,
           List<EnvioContratoVendaDto> ContratoVendaTransmitidas)
        {
            Parallel.ForEach(ContratoVendaTransmitidas, (ContratoVendaTransmitido) =>
            {
                // When several local contracts share the external reference, the first match is
                // used. With no match, the registry contract is left alone.
                var contratoVendaUAU = dadosContratosVendasUAU
                  .FirstOrDefault(x => x.ReferenciaExternaContrato == ContratoVendaTransmitido.referenciaExternaContrato);

                if (contratoVendaUAU != null &&
                    !ContratoVendaTransmitido.Equals(contratoVendaUAU) && ContratoVendaTransmitido != null &&
                    ObterDiferencas(ContratoVendaTransmitido, contratoVendaUAU).Count > 0)
                {

                    // Set before conversion so that the payload carries this sale's project
                    // reference.
                    contratoVendaUAU.ReferenciaExternaProjeto = contrato.ReferenciaExtEmpreendimento;
                    var enviarContrato = ConverterContratoVendaTransmitidoParaEnvio(ContratoVendaTransmitido, contratoVendaUAU);
                    // Overrides the operation copied from the local record.
                    enviarContrato.tipoOperacao = "A";
                    lock (listaContratoVendaAtualizar)
                    {
                        listaContratoVendaAtualizar.Add(enviarContrato);
                        listaNumMapaConfigEmpreendimento.Add(contrato.NumMapa);
                    }
                }
            });
        }

        /// <summary>
        /// Compares only three fields: monthly default interest, fine percentage and gravameOnus,
        /// so a change in any other contract field alone triggers no send. The percentages go
        /// through Convert.ToDecimal, so 2 and 2.00 compare equal, and a null converts to 0. The
        /// dictionary stores the registry's values, but callers only read its count.
        /// </summary>
        private Dictionary<string, object> ObterDiferencas(EnvioContratoVendaDto contratoTransmitido, IContratoDto contratoUAU)
        {
            Dictionary<string, object> diferencas = new Dictionary<string, object>();

            if (Convert.ToDecimal(contratoTransmitido.porcentagemMoraMes) != Convert.ToDecimal(contratoUAU.PorcentagemMoraMes))
                diferencas.Add("porcentagemMoraMes", contratoTransmitido.porcentagemMoraMes);
            if (Convert.ToDecimal(contratoTransmitido.porcentagemMulta) != Convert.ToDecimal(contratoUAU.PorcentagemMulta))
                diferencas.Add("porcentagemMulta", contratoTransmitido.porcentagemMulta);
            if (contratoTransmitido.gravameOnus != contratoUAU.GravameOnus)
                diferencas.Add("gravameOnus", contratoTransmitido.gravameOnus);

            return diferencas;
        }

        #endregion

        #region Métodos Auxiliares
        /// <summary>
        /// Maps 0 through 9 to the same digit as text, so 3 becomes "3". Null or any other value,
        /// such as 10 or -1, gives an empty string.
        /// </summary>
        private string ObterTipoSerie(int? tipoSerie)
        {
            string tiposerie = "";
            if (tipoSerie == 0)
                tiposerie = "0";
            if (tipoSerie == 1)
                tiposerie = "1";
            if (tipoSerie == 2)
                tiposerie = "2";
            if (tipoSerie == 3)
                tiposerie = "3";
            if (tipoSerie == 4)
                tiposerie = "4";
            if (tipoSerie == 5)
                tiposerie = "5";
            if (tipoSerie == 6)
                tiposerie = "6";
            if (tipoSerie == 7)
                tiposerie = "7";
            if (tipoSerie == 8)
                tiposerie = "8";
            if (tipoSerie == 9)
                tiposerie = "9";
            return tiposerie;
        }

        /// <summary>
        /// Maps 1 through 9 to the same digit as text. Zero, null or any value outside that range
        /// gives an empty string.
        /// </summary>
        private string ObterTipoPagamento(int? tipoPagamento)
        {
            string tipopagamento = "";

            if (tipoPagamento == 1)
                tipopagamento = "1";

            if (tipoPagamento == 2)
                tipopagamento = "2";

            if (tipoPagamento == 3)
                tipopagamento = "3";

            if (tipoPagamento == 4)
                tipopagamento = "4";

            if (tipoPagamento == 5)
                tipopagamento = "5";

            if (tipoPagamento == 6)
                tipopagamento = "6";

            if (tipoPagamento == 7)
                tipopagamento = "7";

            if (tipoPagamento == 8)
                tipopagamento = "8";

            if (tipoPagamento == 9)
                tipopagamento = "9";
            return tipopagamento;
        }

        #endregion

        #endregion

        #region Transmissão e Atualização manual

        /// <summary>
        /// Sends the project to the registry and acts on the answer unless the stored project
        /// matches this one's numeroMatricula. A 200 or 201 records the project as transmitted and
        /// appends a success line. A 400 appends a failure line, adds the errors to the shared list
        /// and passes them to MensagemRetornoValidacao. Any other code adds nothing.
        /// </summary>
        private void TransmitirEmpreendimento(IEnvioEmpreendimentoCompletoDto dto, string usuarioLogado,
                                                                int mapProjeto, StringBuilder dadosTransmitidos, List<Modelos.ErrosRetorno> errosRetorno)
        {
            var empreendimentoExistente = ConsultarEmpreendimento(mapProjeto);
            bool continuarTarnmitir = false;

            // The request is sent before the comparison below, so it goes out even when the stored
            // project matches, and its response is then not acted on.
            var responseEmpreendimento = ConsumirRota(dto.EmpreendimentoDto);
            var codigoHttp = responseEmpreendimento.response[0].retorno.codigoHttp;

            if (empreendimentoExistente != null)
            {
                // The two values are compared as text, so a stored value of 12345 matches a
                // numeroMatricula of 12345.
                if (empreendimentoExistente.ToString() == dto.EmpreendimentoDto.numeroMatricula.ToString())
                {
                    continuarTarnmitir = true;
                }
            }

            if (!continuarTarnmitir)
            {
                if (codigoHttp == 201 || codigoHttp == 200)
                {
                    GravarEmpreendimentoTransmitido(responseEmpreendimento.response[0].conteudo, responseEmpreendimento.JsonRequisicao, usuarioLogado);
                    dadosTransmitidos.AppendLine("Transmissão do empreendimento realizada com sucesso.").AppendLine();
                    return;
                }

                if (codigoHttp == 400)
                {
                    dadosTransmitidos.AppendLine("Falha na transmissão do empreendimento.").AppendLine();
                    foreach (var erro in responseEmpreendimento.response[0].retorno.mensagens[0].erros)
                    {
                        errosRetorno.Add(erro);
                    }
                    MensagemRetornoValidacao(errosRetorno, responseEmpreendimento.JsonRequisicao, dadosTransmitidos.ToString());
                }
            }
        }

        /// <summary>
        /// Sends each tower or block of the project, but only when no external reference for one is
        /// stored for the map yet; if one is present, nothing is sent. An empty list skips all
        /// three lookups.
        /// </summary>
        private void TransmitirQuadraTorre(IEnvioEmpreendimentoCompletoDto dto, int mapProjeto, string usuarioLogado, int empresa, int numPcb,
                                                                            StringBuilder dadosTransmitidos, List<Modelos.ErrosRetorno> errosRetorno)
        {
            if (dto.QuadraTorreDto.Count > 0)
            {
                var dadosCPDomicilioBancario = ConsultarDomicilioBancario(empresa, numPcb);
                var empreendimento = ConsultarReferenciaEmpreendimento(mapProjeto);
                var quadraTorreExistente = ConsultarRefExternaQuadraTorre(mapProjeto);

                foreach (var quadraTorre in dto.QuadraTorreDto)
                {
                    // The bank domicile is applied only when one was found, and the project
                    // reference is applied only when both were found. Otherwise each item is sent
                    // with its own values.
                    if (dadosCPDomicilioBancario != null)
                    {
                        quadraTorre.domicilioBancario = dadosCPDomicilioBancario;
                        if (empreendimento != null)
                        {
                            quadraTorre.referenciaExternaProjeto = empreendimento;
                        }

                    }

                    if (quadraTorreExistente == null)
                    {
                        var responseQuadraTorre = ConsumirRota(quadraTorre);
                        int codigoHttpQuadraTorre = responseQuadraTorre.response[0].retorno.codigoHttp;
                        if (codigoHttpQuadraTorre == 201 || codigoHttpQuadraTorre == 200)
                        {
                            GravarQuadraTorreTransmitidos(responseQuadraTorre.response[0].conteudo, responseQuadraTorre.JsonRequisicao, usuarioLogado);
                            dadosTransmitidos.AppendLine("Transmissão da(s) quadra(s)/torre(s) realizada com sucesso.").AppendLine();
                        }
                        else if (codigoHttpQuadraTorre == 400)
                        {
                            dadosTransmitidos.AppendLine("Falha na transmissão da quadra/torre.").AppendLine();
                            // Errors accumulate across items and across earlier steps that share
                            // the list. So MensagemRetornoValidacao receives every error gathered
                            // so far, not only this item's.
                            foreach (var erro in responseQuadraTorre.response[0].retorno.mensagens[0].erros)
                            {
                                errosRetorno.Add(erro);
                            }
                            MensagemRetornoValidacao(errosRetorno, responseQuadraTorre.JsonRequisicao, dadosTransmitidos.ToString());
                        }
                    }
                }
            }
        }
        #endregion

        #region Carteira

        /// <summary>
        /// Translates a bank code and carteira into the registry's agreement code. Bank "341" turns
        /// "109" into "001" and "112" into "002". Bank "033" turns "1" into "007" and "5" into
        /// "008". Bank "237" turns "09" into "004", and bank "104" always gives "010". For these
        /// four banks any other carteira is returned unchanged, while any other bank, null
        /// included, gives "000". Banks 341, 033 and 237 call Equals on carteira, so for them
        /// carteira must not be null.
        /// </summary>
        private string VerificarConvenioCobrancaCERC(string carteira, string banco)
        {
            switch (banco)
            {
                case "341":
                    {
                        if (carteira.Equals("109"))
                        {
                            carteira = "001";
                        }

                        if (carteira.Equals("112"))
                        {
                            carteira = "002";
                        }
                    }
                    break;
                case "033":
                    {
                        if (carteira.Equals("1"))
                        {
                            carteira = "007";
                        }

                        if (carteira.Equals("5"))
                        {
                            carteira = "008";
                        }
                    }
                    break;
                case "104":
                    carteira = "010";
                    break;
                case "237":
                    {
                        if (carteira.Equals("09"))
                        {
                            carteira = "004";
                        }
                    }
                    break;
                default:
                    return "000";
            }

            return carteira;
        }

        #endregion
    }
}

/*
 * Reads contracts, instalments, buyers and bank data through a unit of work and sends them to an
 * external receivables registry using the class's API helpers. TransmitirParcelasRecebidas fetches
 * the registry's instalments for each contract with ConsultarParcelasCerc, matches them to UAU's
 * received instalments by a composite id, and sends as paid those the registry still shows as
 * open. TransmitirNovasVendas builds one full payload per new sale with the Converter methods and
 * sends unit, contract, buyer and buyer link step by step. TransmitirDadosProUau builds a similar
 * payload and sends it in a single call. Both public transmit methods return a two-item list: the
 * success flag as text, then the accumulated messages.
 */
using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
using Talledex.UAU.Api.Client.Core.ViewModels;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers;
using Talledex.UAU.Helpers.Execucao;
using Talledex.UAU.Helpers.Sistema;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.RegistroRecebiveis.Enumeradores;
using Talledex.UAU.RegistroRecebiveis.Interfaces;
using Talledex.UAU.RegistroRecebiveis.Modelos;
using Talledex.UAU.RegistroRecebiveis.Modelos.DtoCerc;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace Talledex.UAU.RegistroRecebiveis
{
    internal partial class RegistroRecebiveis : ApiBase, IRegistroRecebiveis
    {
        /// <summary>
        /// Copies each link record field by field into a send DTO and keeps the input order. An
        /// empty sequence gives an empty list. Both payload builders below use it to fill
        /// MutuarioVinculoContratoDto.
        /// </summary>
        public List<EnvioVinculoMutuarioContratoDto> ConverterMutuarioVinculoContrato(IEnumerable<IRegistroRecebiveisMutuarioVinculoContratoDto> vinculoMutuarioContrato)
        {
            var lstVinculoMutuarioContrato = new List<EnvioVinculoMutuarioContratoDto>();
            foreach (var vinculoMutuarioContratoDto in vinculoMutuarioContrato)
            {
                var registrorecebiveisVinculoMutuarioDto = new EnvioVinculoMutuarioContratoDto
                {
                    codPes = vinculoMutuarioContratoDto.CodPes,
                    cpfCnpj = vinculoMutuarioContratoDto.CpfCnpj,
                    percentualAtribuidoCliente = vinculoMutuarioContratoDto.PercentualAtribuidoCliente,
                    referenciaExternaContrato = vinculoMutuarioContratoDto.ReferenciaExternaContrato,
                    referenciaExternaProjeto = vinculoMutuarioContratoDto.ReferenciaExternaProjeto,
                    responsavelFinanceiro = vinculoMutuarioContratoDto.ResponsavelFinanceiro,
                    idSpe = vinculoMutuarioContratoDto.IdSpe
                };
                lstVinculoMutuarioContrato.Add(registrorecebiveisVinculoMutuarioDto);
            }
            return lstVinculoMutuarioContrato;
        }

        public IResultValue<string> ConsultarParcelasCerc(int mapaProjeto, string referenciaExternaProjeto)
        {
            var retorno = ResultValueEx.NewResultValue<string>();

            try
            {
                // The user check runs before the GET, so if it fails the registry is never
                // queried. Any exception from here or from the GET is caught below.
                ValidarUsuario(mapaProjeto);
                var retornoErro = new List<ErrosRetorno>();
                var stlPendencias = new StringBuilder();

                // The raw response text becomes the valid result. TransmitirParcelasRecebidas
                // deserializes this result's Content as a list of registry instalments.
                var retornoGet = ConsumirRotaGetParcela(referenciaExternaProjeto);

                retorno.Status = StatusReturn.Sucesso;
                retorno.AddResultValid(retornoGet);
                retorno.AddMessage(stlPendencias.ToString());

                return retorno;
            }
            catch (Exception e)
            {
                // The exception is not rethrown. The caller gets a result with Error status that
                // carries only the exception message.
                retorno.Status = StatusReturn.Error;
                retorno.AddMessage(e.Message);
                return retorno;
            }

        }

        public List<string> TransmitirParcelasRecebidas()
        {
            // All the work below runs in one unit of work. It is begun here and committed only
            // after every contract is processed. An exception anywhere skips the Commit and leaves
            // through the using block.
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                uow.Begin();
                var messagesError = "";
                // Starts true and only ever turns false, so a single failed send marks the whole
                // run as failed.
                var transmitParcelas = true;
                List<string> retorno = new List<string>();
                var registroRecebiveisService = uow.NewService<IRegistroRecebiveisService>();
                // The date calculation for each contract is called on this factory-made
                // IRegistroRecebiveis instance, not on the current one.
                var cerc = FabricaServicos.CriarInstanciaObjeto<IRegistroRecebiveis>();
                var mapas = new List<int>();

                foreach (var contratosComRecebidasDto in registroRecebiveisService.ConsultarContratosComRecebidas())
                {
                    // Each contract gets its own service instance, taken from the shared unit of
                    // work.
                    var registroRecebiveisServiceTransmitirRecebil = uow.NewService<IRegistroRecebiveisService>();
                    var mapeamentos = registroRecebiveisServiceTransmitirRecebil.ConsultarParcelasRecebidas(contratosComRecebidasDto.ReferenciaExternaContrato);

                    // The contract key has the form Empresa-Obra/Venda. For example, empresa 1,
                    // obra "A01" and venda 5 give "1-A01/5".
                    var chaveContrato = contratosComRecebidasDto.Empresa + "-" + contratosComRecebidasDto.Obra + "/" + contratosComRecebidasDto.Venda;
                    // The first call, without the flag, supplies the start bound. The second call,
                    // with the flag set, supplies the end bound of the UAU instalment query below.
                    // The out values are discarded.
                    var dtInicio = cerc.CalcularDadosCerc(chaveContrato, out _);
                    var dtFim = cerc.CalcularDadosCerc(chaveContrato, out _, true);

                    // UAU's own instalments for the contract within that date window. Further down
                    // they are matched by composite id and passed to the converter.
                    var parcelasUAU = registroRecebiveisServiceTransmitirRecebil.ConsultarRegistroRecebiveisParcelaContrato(contratosComRecebidasDto.Empresa, contratosComRecebidasDto.Obra, contratosComRecebidasDto.Venda, dtInicio, dtFim);
                    // One registry GET is made per contract, using the contract's map and its
                    // project reference.
                    var getParcelaCerc = ConsultarParcelasCerc(contratosComRecebidasDto.Mapa, contratosComRecebidasDto.ReferenciaExternaProjeto);
                    var lstParcelaCerc = new RetornoCerc<List<ParcelaCercDto>>();
                    // When the content is empty, no deserialization happens, so every lookup below
                    // for this contract finds nothing.
                    if (!String.IsNullOrEmpty(getParcelaCerc.Content))
                    {
                        lstParcelaCerc.conteudo = JsonDeserializar<List<ParcelaCercDto>>(getParcelaCerc.Content);
                    }
                    var lstParcelaCercUnidade = lstParcelaCerc.conteudo;

                    foreach (var registroMapeamento in mapeamentos){
                        var parcelaCerc = new ParcelaCercDto();
                        var alteracoes = new Dictionary<string, object>();
                        // Each mapped instalment takes its map from its contract. That map is
                        // later passed to AtualizarParcelasCerc.
                        registroMapeamento.Mapa = contratosComRecebidasDto.Mapa;
                        // With Empresa 1, Obra "A01", Venda 5, Parcela 3 and TipoParcela "P", the
                        // id is "1-A01-5.3.3-P". Both the registry list and the UAU list are
                        // matched on exactly this string.
                        registroMapeamento.IdUnicoParcelaCerc = registroMapeamento.Empresa + "-" + registroMapeamento.Obra + "-" + registroMapeamento.Venda + "." + registroMapeamento.Parcela + "." + registroMapeamento.Parcela + "-" + registroMapeamento.TipoParcela;

                        if (mapeamentos.Count() > 0)
                        {
                            // Mapped instalments are matched to the registry's list by the
                            // composite id built above; no match yields null and the instalment is
                            // skipped. lstParcelaCercUnidade stays null when the registry returned
                            // empty content, which also yields null here.
                            var parcelaMapeada = lstParcelaCercUnidade?.Where(x => x.identificadorUnicoParcelaCerc == registroMapeamento.IdUnicoParcelaCerc).FirstOrDefault();
                            // This is null when UAU has no instalment with the id. The null is
                            // passed to the converter as it is.
                            var parcelasUAUMatch = parcelasUAU.Where(x => x.IdentificadorUnicoParcelaCerc == registroMapeamento.IdUnicoParcelaCerc).FirstOrDefault();

                            if (parcelaMapeada != null && !Equals(registroMapeamento, parcelaMapeada))
                            {
                                // Only an instalment the registry still shows as ABERTA records a
                                // change. Any other status leaves alteracoes empty, so nothing is
                                // sent for it.
                                if (parcelaMapeada.statusParcela == "ABERTA")
                                {
                                    alteracoes.Add("statusParcela", "PAGA");
                                }

                                if (alteracoes.Count > 0)
                                {
                                    registroMapeamento.ReferenciaExterna = registroMapeamento.ReferenciaExterna;
                                    // The converter combines the registry record, the mapped
                                    // instalment and the UAU match into the single record that is
                                    // sent.
                                    parcelaCerc = ConverterParcelasRecebidasTransmitidasParaEnvio(parcelaMapeada, registroMapeamento, parcelasUAUMatch);

                                    mapas.Add(registroMapeamento.Mapa);
                                }
                            }
                        }

                        // alteracoes is non-empty only when the conversion above has run, so the
                        // blank ParcelaCercDto created at the top of the loop is never sent. Each
                        // instalment goes out in its own one-item list.
                        if (alteracoes.Count > 0)
                        {
                            var envioParcelas = new List<ParcelaCercDto>();
                            envioParcelas.Add(parcelaCerc);
                            // The map used is this instalment's own map.
                            var retornoTransmitirParcela = AtualizarParcelasCerc(envioParcelas, UAUInfra.ContextoSeguranca.UsuarioUAU, registroMapeamento.Mapa, TipoRegistroRecebiveis.RecebimentoTotal);
                            // Cleared after the send. A fresh dictionary is also created for each
                            // mapped instalment.
                            alteracoes.Clear();

                            // AtualizarParcelasCerc reports a failed run as NotFound; that clears
                            // the success flag, and messagesError accumulates the messages of
                            // every such failure.
                            if (retornoTransmitirParcela.Status == StatusReturn.NotFound)
                            {
                                transmitParcelas = false;
                                messagesError = messagesError + "Parcelas recebidas: \n" + retornoTransmitirParcela.GetMessages("\n");
                            }
                        }
                    }
                }

                // Commit runs even when some sends failed. Those failures show only in the
                // returned flag and messages.
                uow.Commit();
                // The first item is "True" or "False", as produced by bool.ToString. The second
                // item is the concatenated failure text, which stays empty when nothing failed.
                retorno.Add(transmitParcelas.ToString());
                retorno.Add(messagesError);

                return retorno;
            }
        }

        /// <summary>
        /// Sends each new sale in a fixed order: unit, contract, buyer, buyer-contract link. Each
        /// step runs only if the previous one did not fail (BadRequest/Falha), so a later record is never sent
        /// without its predecessor. Returns the flag as text plus the accumulated messages.
        /// </summary>
        public List<string> TransmitirNovasVendas()
        {
            // Unlike TransmitirParcelasRecebidas, this method calls neither Begin nor Commit on
            // its unit of work.
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var messagesError = "";
                List<string> retorno = new List<string>();
                // Set to false at the first failed step of any sale and never reset, so later
                // sales still run but the overall flag stays false.
                var transmitEmpreendimento = true;
                var registroRecebiveisService = uow.NewService<IRegistroRecebiveisService>();
                var vendasCriadas = registroRecebiveisService.ConsultarNovaVenda();

                foreach (var novaVendaDto in vendasCriadas)
                {
                    // Each sale gets its own service instance, taken from the shared unit of work.
                    var registroRecebiveisServiceTransmitirNovaVenda = uow.NewService<IRegistroRecebiveisService>();
                    var empresa = novaVendaDto.Empresa;
                    var obra = novaVendaDto.Obra;
                    var produto = novaVendaDto.Produto;
                    var venda = novaVendaDto.Venda;
                    var personalizacao = novaVendaDto.Personalizacao;
                    var numMapa = novaVendaDto.NumMapa;
                    var chaveContrato = string.Empty;
                    // Same key form as in TransmitirParcelasRecebidas. For example, empresa 1,
                    // obra "A01" and venda 5 give "1-A01/5".
                    chaveContrato = empresa + "-" + obra + "/" + venda;

                    var empreendimento = registroRecebiveisServiceTransmitirNovaVenda.ConsultarRegistroRecebiveisEmpreendimento(numMapa);
                    var domicilioBancario = registroRecebiveisServiceTransmitirNovaVenda.ConsultaDomicilioObj(numMapa);
                    var unidades = registroRecebiveisServiceTransmitirNovaVenda.ConsultarUnidadePorEmpresaObraVenda(empresa, obra, venda);
                    var contrato = registroRecebiveisServiceTransmitirNovaVenda.ConsultarRegistroRecebiveisContrato(chaveContrato);
                    string[] anosMeses;
                    var dtInicio = CalcularDadosCerc(chaveContrato, out anosMeses);
                    // The second call overwrites anosMeses from the first. Neither value is read
                    // afterwards.
                    var dtFim = CalcularDadosCerc(chaveContrato, out anosMeses, true);
                    var parcelasContrato = registroRecebiveisServiceTransmitirNovaVenda.ConsultarRegistroRecebiveisParcelaContrato(empresa, obra, venda, dtInicio, dtFim);
                    var mutuario = registroRecebiveisServiceTransmitirNovaVenda.ConsultarRegistroRecebiveisMutuario(empresa, obra, venda);
                    // First() throws InvalidOperationException when the sale has no buyer rows.
                    // Only the first buyer's phones, emails and link are loaded, while
                    // ConverterMutuario receives every row.
                    var telefonesMutuario = registroRecebiveisServiceTransmitirNovaVenda.ConsultarTelefoneMutuario(mutuario.First().CodPes);
                    var emailsMutuario = registroRecebiveisServiceTransmitirNovaVenda.ConsultarEmailMutuario(mutuario.First().CodPes);
                    var vinculoMutuarioContratoDto = registroRecebiveisServiceTransmitirNovaVenda.ConsultarVinculoMutuarioContrato(empresa, obra, venda, mutuario.First().CodPes);

                    var envioEmpreendimento = new EnvioEmpreendimentoCompletoDto();
                    envioEmpreendimento.EmpreendimentoDto = ConverterEmpreendimento(empreendimento);
                    envioEmpreendimento.DomicilioBancarioDto = ConverterDomicilioBancario(domicilioBancario);
                    envioEmpreendimento.UnidadeDto = ConverterUnidade(unidades);
                    envioEmpreendimento.ContratoVendaDto = ConverterContrato(contrato);
                    envioEmpreendimento.ParcelasContratoDto = ConverterParcelas(parcelasContrato);
                    envioEmpreendimento.MutuarioDto = ConverterMutuario(mutuario);
                    envioEmpreendimento.MutuarioContatoTelefoneDto = ConverterContatoMutuarioTelefone(telefonesMutuario);
                    envioEmpreendimento.MutuarioContatoEmailDto = ConverterContatoMutuarioEmail(emailsMutuario);
                    envioEmpreendimento.MutuarioVinculoContratoDto = ConverterMutuarioVinculoContrato(vinculoMutuarioContratoDto);

                    // The unit is sent with TipoRegistroRecebiveis.Atualizacao. Only a BadRequest
                    // status stops the chain here, whereas the later steps check for Falha.
                    var retornoTransmitirUnidade = TransmitirUnidadeCerc(envioEmpreendimento, numMapa, UAUInfra.ContextoSeguranca.UsuarioUAU, true, TipoRegistroRecebiveis.Atualizacao);

                    if (retornoTransmitirUnidade.Status == StatusReturn.BadRequest)
                    {
                        transmitEmpreendimento = false;
                        // ContractVendaDto[0] assumes the conversion produced at least one
                        // contract. Each message block is prefixed with the project and contract
                        // references.
                        messagesError = messagesError + "Empreendimento: " + envioEmpreendimento.ContratoVendaDto[0].referenciaExternaProjeto + "\nContrato: " + envioEmpreendimento.ContratoVendaDto[0].referenciaExternaContrato + "\n" + retornoTransmitirUnidade.GetMessages("\n");
                    }
                    else
                    {
                        // Messages are appended on success as well, so the second returned item
                        // holds every step's messages, not only the errors.
                        messagesError = messagesError + "Empreendimento: " + envioEmpreendimento.ContratoVendaDto[0].referenciaExternaProjeto + "\nContrato: " + envioEmpreendimento.ContratoVendaDto[0].referenciaExternaContrato + "\n" + retornoTransmitirUnidade.GetMessages("\n");
                        // domicilioBancario must be non-null here, because its IdPadraoCobranca is
                        // read to build the contract send.
                        var retornoTransmitirContrato = TransmitirContratoCerc(envioEmpreendimento, numMapa, UAUInfra.ContextoSeguranca.UsuarioUAU, empresa, domicilioBancario.IdPadraoCobranca, 0, TipoRegistroRecebiveis.Criacao);

                        if (retornoTransmitirContrato.Status == StatusReturn.Falha)
                        {
                            transmitEmpreendimento = false;
                            messagesError = messagesError + "Empreendimento: " + envioEmpreendimento.ContratoVendaDto[0].referenciaExternaProjeto + "\nContrato: " + envioEmpreendimento.ContratoVendaDto[0].referenciaExternaContrato + "\n" + retornoTransmitirContrato.GetMessages("\n");
                        }
                        else
                        {
                            messagesError = messagesError + "Empreendimento: " + envioEmpreendimento.ContratoVendaDto[0].referenciaExternaProjeto + "\nContrato: " + envioEmpreendimento.ContratoVendaDto[0].referenciaExternaContrato + "\n" + retornoTransmitirContrato.GetMessages("\n");
                            // The buyer is sent only after the contract step has not returned
                            // Falha.
                            var retornoTransmitirMutuario = TransmitirMutuarioCerc(envioEmpreendimento, numMapa, UAUInfra.ContextoSeguranca.UsuarioUAU, TipoRegistroRecebiveis.Criacao);

                            if (retornoTransmitirMutuario.Status == StatusReturn.Falha)
                            {
                                transmitEmpreendimento = false;
                                messagesError = messagesError + "Empreendimento: " + envioEmpreendimento.ContratoVendaDto[0].referenciaExternaProjeto + "\nContrato: " + envioEmpreendimento.ContratoVendaDto[0].referenciaExternaContrato + "\n" + retornoTransmitirMutuario.GetMessages("\n");
                            }
                            else
                            {
                                messagesError = messagesError + "Empreendimento: " + envioEmpreendimento.ContratoVendaDto[0].referenciaExternaProjeto + "\nContrato: " + envioEmpreendimento.ContratoVendaDto[0].referenciaExternaContrato + "\n" + retornoTransmitirMutuario.GetMessages("\n");
                                // The buyer-contract link is sent last, once the buyer step has
                                // not returned Falha.
                                var retornoTransmitirVinculoMutuario = TransmitirMutuarioVinculoCerc(envioEmpreendimento, numMapa, UAUInfra.ContextoSeguranca.UsuarioUAU, TipoRegistroRecebiveis.Criacao);

                                if (retornoTransmitirVinculoMutuario.Status == StatusReturn.Falha)
                                {
                                    transmitEmpreendimento = false;
                                    messagesError = messagesError + "Empreendimento: " + envioEmpreendimento.ContratoVendaDto[0].referenciaExternaProjeto + "\nContrato: " + envioEmpreendimento.ContratoVendaDto[0].referenciaExternaContrato + "\n" + retornoTransmitirVinculoMutuario.GetMessages("\n");
                                }
                                else
                                {
                                    messagesError = messagesError + "Empreendimento: " + envioEmpreendimento.ContratoVendaDto[0].referenciaExternaProjeto + "\nContrato: " + envioEmpreendimento.ContratoVendaDto[0].referenciaExternaContrato + "\n" + retornoTransmitirVinculoMutuario.GetMessages("\n");
                                }
                            }
                        }
                    }
                }

                // The flag as text ("True" or "False"), followed by all collected messages.
                retorno.Add(transmitEmpreendimento.ToString());
                retorno.Add(messagesError);

                return retorno;
            }
        }

        /// <summary>
        /// Builds a payload like the one in TransmitirNovasVendas, with two differences: it adds
        /// quadra/torre data, and it loads every unit of the map through ConsultarUnidades instead
        /// of only the sale's unit. It then sends everything in one TransmitirDadosCerc call and
        /// returns that result's messages joined by newlines.
        /// </summary>
        private string TransmitirDadosProUau(int empresa, string obra, int venda, int numMapa, int vendaHist = 0, bool novaVenda = false)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var registroRecebiveisService = uow.NewService<IRegistroRecebiveisService>();

                var chaveContrato = string.Empty;
                // The contract key has the form Empresa-Obra/Venda. For example, empresa 1, obra
                // "A01" and venda 5 give "1-A01/5".
                chaveContrato = empresa + "-" + obra + "/" + venda;

                var empreendimento = registroRecebiveisService.ConsultarRegistroRecebiveisEmpreendimento(numMapa);
                var domicilioBancario = registroRecebiveisService.ConsultaDomicilioObj(numMapa);
                var quadraTorre = registroRecebiveisService.ConsultarQuadraTorreDto(numMapa);
                var unidades = registroRecebiveisService.ConsultarUnidades(numMapa);
                var contrato = registroRecebiveisService.ConsultarRegistroRecebiveisContrato(chaveContrato);
                string[] anosMeses;
                var dtInicio = CalcularDadosCerc(chaveContrato, out anosMeses);
                // The first call supplies the start bound and the flagged call the end bound for
                // the instalment query. The anosMeses value is overwritten and never read.
                var dtFim = CalcularDadosCerc(chaveContrato, out anosMeses, true);
                var parcelasContrato = registroRecebiveisService.ConsultarRegistroRecebiveisParcelaContrato(empresa, obra, venda, dtInicio, dtFim);
                var mutuario = registroRecebiveisService.ConsultarRegistroRecebiveisMutuario(empresa, obra, venda);
                // First() throws InvalidOperationException when there is no buyer. Contacts and
                // the link are loaded only for the first buyer.
                var telefonesMutuario = registroRecebiveisService.ConsultarTelefoneMutuario(mutuario.First().CodPes);
                var emailsMutuario = registroRecebiveisService.ConsultarEmailMutuario(mutuario.First().CodPes);
                var vinculoMutuarioContratoDto = registroRecebiveisService.ConsultarVinculoMutuarioContrato(empresa, obra, venda, mutuario.First().CodPes);

                var envioEmpreendimento = new EnvioEmpreendimentoCompletoDto();
                envioEmpreendimento.EmpreendimentoDto = ConverterEmpreendimento(empreendimento);
                envioEmpreendimento.DomicilioBancarioDto = ConverterDomicilioBancario(domicilioBancario);
                envioEmpreendimento.QuadraTorreDto = ConverterQuadraTorre(quadraTorre);
                envioEmpreendimento.UnidadeDto = ConverterUnidade(unidades);
                envioEmpreendimento.ContratoVendaDto = ConverterContrato(contrato);
                envioEmpreendimento.ParcelasContratoDto = ConverterParcelas(parcelasContrato);
                envioEmpreendimento.MutuarioDto = ConverterMutuario(mutuario);
                envioEmpreendimento.MutuarioContatoTelefoneDto = ConverterContatoMutuarioTelefone(telefonesMutuario);
                envioEmpreendimento.MutuarioContatoEmailDto = ConverterContatoMutuarioEmail(emailsMutuario);
                envioEmpreendimento.MutuarioVinculoContratoDto = ConverterMutuarioVinculoContrato(vinculoMutuarioContratoDto);

                // The payload goes out in a single call, with the user from the security context
                // and the bank domicile's IdPadraoCobranca. Only the messages are returned, not
                // the status, so a failure has to be recognized from the message text.
                return TransmitirDadosCerc(envioEmpreendimento, UAUInfra.ContextoSeguranca.UsuarioUAU, empresa, domicilioBancario.IdPadraoCobranca, numMapa, true).GetMessages("\n");
            }
        }
    }
}

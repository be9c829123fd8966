/*
 * Sends a real-estate development's receivables data to a remote registry service through
 * ConsumirRota and ConsumirRotaLista, and stores each accepted reply locally with the matching
 * Gravar method. TransmitirDadosCerc works in a fixed order: bank domicile, development,
 * blocks/towers, units, sale contracts, unit area updates, installments, borrowers and their
 * contacts, then borrower-contract links. Before sending, it queries what earlier runs recorded,
 * so recorded items are skipped or their stored ids are copied into the outgoing DTOs.
 * FinalizarEmpreendimentoCerc and InativarEmpreendimentoCerc load the project's credentials and
 * environment, obtain an access token and send only the development DTO. All three turn any
 * exception into a 400 result.
 */
namespace Talledex.UAU.RegistroRecebiveis
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Text;
    using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
    using Talledex.UAU.Dal.Interfaces.Entity;
    using Talledex.UAU.Helpers.Execucao;
    using static Talledex.UAU.Helpers.Sistema.UAUInfra;
    using Talledex.UAU.Injector.Clientes;
    using Talledex.UAU.RegistroRecebiveis.Interfaces;
    using Talledex.UAU.RegistroRecebiveis.Modelos;
    using InterfaceCerc = Talledex.UAU.RegistroRecebiveis.Interfaces.InterfaceCerc;

    /// <summary>
    /// Classe RegistroRecebiveis
    /// </summary>
    internal partial class RegistroRecebiveis : ApiBase, IRegistroRecebiveis
    {
        /// <summary>
        /// Metodo TransmitirDadosCerc
        /// </summary>
        /// <param name="dto"></param>
        /// <param name="usuarioLogado"></param>
        /// <param name="empresa"></param>
        /// <param name="numPcb"></param>
        /// <param name="mapProjeto"></param>
        /// <param name="novoRegistro"></param>
        /// <returns></returns>
        public IResultValue<bool> TransmitirDadosCerc(InterfaceCerc.IEnvioEmpreendimentoCompletoDto dto, string usuarioLogado, int empresa, int numPcb, int mapProjeto, bool novoRegistro)
        {
            // Every path below fills this result, except the early returns. Those return whatever
            // MensagemRetornoValidacao builds from the collected errors, the request JSON and the
            // log so far.
            IResultCreate<bool> resultado = ResultValueEx.NewResultValue<bool>();

            try
            {
                // These lookups read what earlier runs stored for this company, account and
                // project. The code treats a null value as "not yet recorded" and sends that item.
                // The four values are read once here and never refreshed, so later steps see the
                // state from before this call, even after this call records new items.
                var idDomicilioTransmitido = ConsultarDomicilioBancario(empresa, numPcb);
                var refExternaProjetoTransmitida = ConsultarReferenciaEmpreendimento(mapProjeto);
                var numMatriculaEmpreendimentoTransmitido = ConsultarEmpreendimento(mapProjeto);
                var refExternaQuadraTorreTransmitida = ConsultarRefExternaQuadraTorre(mapProjeto);

                // Runs after the lookups and before anything is sent. An exception thrown here
                // goes to the catch block, and no request goes out.
                ValidarUsuario(mapProjeto);
                // listaErros collects only the remote error entries of the step that fails.
                // jsonRetornoCerc gathers one readable log line per step, in the order the steps
                // run.
                var listaErros = new List<ErrosRetorno>();
                var jsonRetornoCerc = new StringBuilder();

                // Domicile and development are sent only when creating a new registration. With
                // novoRegistro false, the flow starts at the blocks/towers step and relies on what
                // was recorded before.
                if (novoRegistro)
                {
                    //Trasmição do domicílio bancário
                    if (idDomicilioTransmitido == null)
                    {
                        // Progress values rise from 30 to 90 across the steps; the error path sets
                        // 100.
                        UAUPrompt.SetMessageProgress("Transmitindo domicílio bancário...", 30);
                        // Every step reads its reply through response[0].retorno.codigoHttp, so
                        // each one expects at least one response entry. An empty list throws and
                        // ends in the catch block.
                        var responseCercDomicilioBancario = ConsumirRota(dto.DomicilioBancarioDto);

                        var httpStatusDomicilio = responseCercDomicilioBancario.response[0].retorno.codigoHttp;
                        // 200 and 201 both count as success. Any other status is reported as a
                        // failure.
                        if (httpStatusDomicilio == 201 || httpStatusDomicilio == 200)
                        {
                            // The reply content is stored with the company and account numbers,
                            // the same keys ConsultarDomicilioBancario is queried with on the next
                            // run.
                            GravarDomicilioBancarioTransmitido(responseCercDomicilioBancario.response[0].conteudo, usuarioLogado, empresa, numPcb, httpStatusDomicilio);
                            jsonRetornoCerc.AppendLine("Transmissão do domicílio bancário realizada com sucesso.").AppendLine();
                        }
                        else
                        {
                            jsonRetornoCerc.AppendLine("Falha na transmissão do domicílio bancário.").AppendLine();
                            // On failure, only the errors of the first message are collected. The call
                            // then returns right away, so later steps are not sent.
                            foreach (var retorno in responseCercDomicilioBancario.response[0].retorno.mensagens[0].erros)
                            {
                                listaErros.Add(retorno);
                            }

                            return MensagemRetornoValidacao(listaErros, responseCercDomicilioBancario.JsonRequisicao, jsonRetornoCerc.ToString());
                        }
                    }
                    else
                    {
                        // A domicile recorded earlier is not sent again. Its stored id goes into
                        // the development DTO as text.
                        dto.EmpreendimentoDto.domicilioBancario = idDomicilioTransmitido.ToString();
                    }

                    // The flag starts false and becomes true only when a stored registration
                    // number matches the DTO.
                    UAUPrompt.SetMessageProgress("Transmitindo dados gerais do empreendimento...", 40);
                    var empreendimentoTransmitido = false;

                    // Trasmição do empreendimento
                    var responseCercEmpreendimento = ConsumirRota(dto.EmpreendimentoDto);

                    var httpStatusEmpreendimento = responseCercEmpreendimento.response[0].retorno.codigoHttp;

                    // Both sides are compared as strings, so a stored 123 matches a DTO value of
                    // 123 whatever their types. If the stored value is null, the development
                    // counts as new and its reply decides success.
                    if (numMatriculaEmpreendimentoTransmitido != null && numMatriculaEmpreendimentoTransmitido.ToString() == dto.EmpreendimentoDto.numeroMatricula.ToString())
                    {
                        empreendimentoTransmitido = true;
                    }

                    if (!empreendimentoTransmitido)
                    {
                        // For a new development, any status other than 200 or 201 returns at once.
                        // Nothing after it is sent, including blocks, units and contracts.
                        if (httpStatusEmpreendimento == 201 || httpStatusEmpreendimento == 200)
                        {
                            GravarEmpreendimentoTransmitido(responseCercEmpreendimento.response[0].conteudo, responseCercEmpreendimento.JsonRequisicao, usuarioLogado);
                            jsonRetornoCerc.AppendLine("Transmissão do empreendimento realizada com sucesso.").AppendLine();
                        }
                        else
                        {
                            jsonRetornoCerc.AppendLine("Falha na transmissão do empreendimento.").AppendLine();
                            foreach (var retorno in responseCercEmpreendimento.response[0].retorno.mensagens[0].erros)
                            {
                                listaErros.Add(retorno);
                            }

                            return MensagemRetornoValidacao(listaErros, responseCercEmpreendimento.JsonRequisicao, jsonRetornoCerc.ToString());
                        }
                    }
                }

                //Transição da lista de quadras/torres
                if (dto.QuadraTorreDto.Count > 0)
                {
                    // This step runs for new and existing registrations alike, whenever the DTO
                    // lists at least one block/tower.
                    UAUPrompt.SetMessageProgress("Transmitindo quadras/torres...", 50);
                    foreach (var quadraTorre in dto.QuadraTorreDto)
                    {
                        // The stored domicile and project reference replace the DTO values only
                        // when a domicile was recorded before this call. A stored project
                        // reference is not applied unless a stored domicile exists too.
                        if (idDomicilioTransmitido != null)
                        {
                            quadraTorre.domicilioBancario = idDomicilioTransmitido;

                            if (refExternaProjetoTransmitida != null)
                            {
                                quadraTorre.referenciaExternaProjeto = refExternaProjetoTransmitida;
                            }
                        }

                        // refExternaQuadraTorreTransmitida is a single lookup for the whole
                        // project. Once any block/tower is recorded, none in this list is sent;
                        // when none is recorded, every item is sent in turn.
                        if (refExternaQuadraTorreTransmitida == null)
                        {
                            UAUPrompt.SetMessage($"Transmitindo quadra/torre de identificador '{quadraTorre.identificadorQuadraTorre}'", 0);
                            var responseCercQuadraTorre = ConsumirRota(quadraTorre);

                            var httpStatusQuadraTorre = responseCercQuadraTorre.response[0].retorno.codigoHttp;
                            if (httpStatusQuadraTorre == 201 || httpStatusQuadraTorre == 200)
                            {
                                GravarQuadraTorreTransmitidos(responseCercQuadraTorre.response[0].conteudo, responseCercQuadraTorre.JsonRequisicao, usuarioLogado);
                                // This success line is appended once per block/tower sent, so
                                // three towers give three identical lines in the log.
                                jsonRetornoCerc.AppendLine("Transmissão da(s) quadra(s)/torre(s) realizada com sucesso.").AppendLine();
                            }
                            else
                            {
                                jsonRetornoCerc.AppendLine("Falha na transmissão da quadra/torre.").AppendLine();
                                foreach (var retorno in responseCercQuadraTorre.response[0].retorno.mensagens[0].erros)
                                {
                                    listaErros.Add(retorno);
                                }

                                // A failure on one tower returns at once. Towers sent earlier in
                                // the list keep their recorded replies, and later towers are not
                                // sent.
                                return MensagemRetornoValidacao(listaErros, responseCercQuadraTorre.JsonRequisicao, jsonRetornoCerc.ToString());
                            }
                        }
                    }
                }

                //Trasmição da lista de unidades
                if (dto.UnidadeDto.Count > 0)
                {
                    // Units are sent whether or not the development was sent in this call.
                    UAUPrompt.SetMessageProgress("Transmitindo unidades...", 60);
                    foreach (var unidade in dto.UnidadeDto)
                    {
                        // When the development has a stored registration number, the stored
                        // project reference is written into the unit as the lookup returned it.
                        if (numMatriculaEmpreendimentoTransmitido != null)
                        {
                            unidade.referenciaExternaProjeto = refExternaProjetoTransmitida;
                        }

                        // Unlike blocks/towers, each unit is looked up on its own by project,
                        // company, product and personalization, so only units without a record are
                        // sent.
                        var unidadeTransmitida = ConsultarUnidade(mapProjeto, empresa, unidade.produto, unidade.personalizacao);
                        if (unidadeTransmitida == null)
                        {
                            UAUPrompt.SetMessage($"Transmitindo unidade de identificador '{unidade.identificadorUnidade}'", 0);
                            var responseCercUnidade = ConsumirRota(unidade);

                            var httpStatusUnidade = responseCercUnidade.response[0].retorno.codigoHttp;
                            if (httpStatusUnidade == 201 || httpStatusUnidade == 200)
                            {
                                GravarUnidadesTransmitidas(responseCercUnidade.response[0].conteudo, responseCercUnidade.JsonRequisicao, usuarioLogado);
                                jsonRetornoCerc.AppendLine("Transmissão da(s) unidade(s) realizada com sucesso.").AppendLine();
                            }
                            else
                            {
                                jsonRetornoCerc.AppendLine("Falha na transmissão da unidade.").AppendLine();
                                foreach (var retorno in responseCercUnidade.response[0].retorno.mensagens[0].erros)
                                {
                                    listaErros.Add(retorno);
                                }

                                return MensagemRetornoValidacao(listaErros, responseCercUnidade.JsonRequisicao, jsonRetornoCerc.ToString());
                            }
                        }
                    }
                }

                //Trasmição da lista de contratos
                if (dto.ContratoVendaDto.Count > 0)
                {
                    // This block also contains the area-update and installment steps, so an empty
                    // ContratoVendaDto skips all three.
                    UAUPrompt.SetMessageProgress("Transmitindo contratos...", 70);
                    foreach (var contratoVenda in dto.ContratoVendaDto)
                    {
                        // The stored project reference is applied to every contract, recorded or
                        // not, when both the registration number and the reference were found.
                        if (numMatriculaEmpreendimentoTransmitido != null && refExternaProjetoTransmitida != null)
                        {
                            contratoVenda.referenciaExternaProjeto = refExternaProjetoTransmitida;
                        }

                        // Each contract is looked up by project, company, obra and sale number. A
                        // recorded contract is skipped entirely, including the domicile assignment
                        // below.
                        var contratoVendaTransmitido = ConsultarContrato(mapProjeto, empresa, contratoVenda.obra, contratoVenda.venda);
                        if (contratoVendaTransmitido == null)
                        {

                            // Only a domicile recorded before this call is applied; one sent
                            // earlier in this same call is not re-read.
                            if (idDomicilioTransmitido != null)
                            {
                                contratoVenda.domicilioBancario = idDomicilioTransmitido;
                                if (refExternaProjetoTransmitida != null)
                                {
                                    contratoVenda.referenciaExternaProjeto = refExternaProjetoTransmitida;
                                }
                            }

                            // Contracts are sent one request each, in list order.
                            UAUPrompt.SetMessage($"Transmitindo contrato da venda '{contratoVenda.venda}'", 0);
                            var responseCercContrato = ConsumirRota(contratoVenda);

                            var httpStatusContrato = responseCercContrato.response[0].retorno.codigoHttp;
                            if (httpStatusContrato == 201 || httpStatusContrato == 200)
                            {
                                GravarContratoTransmitido(responseCercContrato.response[0].conteudo, responseCercContrato.JsonRequisicao, usuarioLogado, 0);
                                jsonRetornoCerc.AppendLine("Transmissão do(s) contrato(s) realizada com sucesso.").AppendLine();
                            }
                            else
                            {
                                jsonRetornoCerc.AppendLine("Falha na transmissão do contrato.").AppendLine();
                                foreach (var retorno in responseCercContrato.response[0].retorno.mensagens[0].erros)
                                {
                                    listaErros.Add(retorno);
                                }

                                return MensagemRetornoValidacao(listaErros, responseCercContrato.JsonRequisicao, jsonRetornoCerc.ToString());
                            }
                        }
                    }

                    // Area updates go out only when novoRegistro is false and the contract list is
                    // not empty. Each update is sent without a lookup first. Its reply is stored
                    // through GravarUnidadesTransmitidas, the same method used for new units.
                    if (!novoRegistro && dto.UnidadeAtualizarM2Dto.Count > 0)
                    {
                        foreach (var unidadeAtualizarM2 in dto.UnidadeAtualizarM2Dto)
                        {
                            ////Atualizar Unidade Cerc
                            if (numMatriculaEmpreendimentoTransmitido != null)
                            {
                                unidadeAtualizarM2.referenciaExternaProjeto = refExternaProjetoTransmitida;
                            }

                            var responseCercUnidadeAtualizar = ConsumirRota(unidadeAtualizarM2);

                            var httpStatusUnidadeAtualizar = responseCercUnidadeAtualizar.response[0].retorno.codigoHttp;
                            if (httpStatusUnidadeAtualizar == 201 || httpStatusUnidadeAtualizar == 200)
                            {
                                GravarUnidadesTransmitidas(responseCercUnidadeAtualizar.response[0].conteudo, responseCercUnidadeAtualizar.JsonRequisicao, usuarioLogado);
                                jsonRetornoCerc.AppendLine("Atualização da(s) unidade(s) realizada com sucesso.").AppendLine();
                            }
                            else
                            {
                                jsonRetornoCerc.AppendLine("Falha na atualização da unidade.").AppendLine();
                                foreach (var retorno in responseCercUnidadeAtualizar.response[0].retorno.mensagens[0].erros)
                                {
                                    listaErros.Add(retorno);
                                }

                                return MensagemRetornoValidacao(listaErros, responseCercUnidadeAtualizar.JsonRequisicao, jsonRetornoCerc.ToString());
                            }
                        }
                    }

                    // ParcelasContratoDto is a list of lists: each inner list is sent as one
                    // request and is tied to a contract below.
                    if (dto.ParcelasContratoDto.Count > 0)
                    {
                        UAUPrompt.SetMessageProgress("Transmitindo parcelas do contrato...", 80);
                        // The project reference is written into every installment of every list
                        // before any list is sent. This happens only when both the registration
                        // number and the reference were found.
                        if (numMatriculaEmpreendimentoTransmitido != null && refExternaProjetoTransmitida != null)
                        {
                            foreach (var parcelasContrato in dto.ParcelasContratoDto)
                            {
                                foreach (var parcelaContrato in parcelasContrato)
                                {
                                    parcelaContrato.referenciaExternaProjeto = refExternaProjetoTransmitida;
                                }
                            }
                        }

                        foreach (var contratoVenda in dto.ContratoVendaDto)
                        {
                            // This lookup uses the contract's own empresa field, not the method's
                            // empresa argument. If the contract already has installments recorded,
                            // all its lists are skipped.
                            var parcelaContratoTransmitido = ConsultarParcelaContrato(mapProjeto, contratoVenda.empresa, contratoVenda.obra, contratoVenda.venda);
                            if (parcelaContratoTransmitido == null)
                            {
                                foreach (var parcelasContrato in dto.ParcelasContratoDto)
                                {
                                    // Each inner list is matched to a contract through its first
                                    // installment's referenciaExternaContrato, so an empty inner
                                    // list would throw here. Lists that match no contract in
                                    // ContratoVendaDto are never sent.
                                    if (parcelasContrato[0].referenciaExternaContrato == contratoVenda.referenciaExternaContrato)
                                    {
                                        UAUPrompt.SetMessage($"Transmitindo parcelas do contrato da venda '{contratoVenda.venda}'", 0);
                                        // The whole inner list goes out in a single request
                                        // through ConsumirRotaLista.
                                        var responseCercParcelaContrato = ConsumirRotaLista(parcelasContrato);

                                        var httpStatusParcelaContrato = responseCercParcelaContrato.response[0].retorno.codigoHttp;
                                        if (httpStatusParcelaContrato == 201 || httpStatusParcelaContrato == 200)
                                        {
                                            GravarParcelasContratoTransmitidos(responseCercParcelaContrato.response[0].conteudo, responseCercParcelaContrato.JsonRequisicao, usuarioLogado);
                                        }
                                        else
                                        {
                                            jsonRetornoCerc.AppendLine("Falha na transmissão das parcelas do contrato.").AppendLine();
                                            foreach (var retorno in responseCercParcelaContrato.response[0].retorno.mensagens[0].erros)
                                            {
                                                listaErros.Add(retorno);
                                            }

                                            return MensagemRetornoValidacao(listaErros, responseCercParcelaContrato.JsonRequisicao, jsonRetornoCerc.ToString());
                                        }
                                    }
                                }

                                // This line is added for each contract without recorded
                                // installments once its lists are done, even when no inner list
                                // matched that contract.
                                jsonRetornoCerc.AppendLine("Transmissão da(s) parcelas(s) do contrato realizada com sucesso.").AppendLine();
                            }
                        }
                    }
                }

                //Trasmição da lista de mutuários
                if (dto.MutuarioDto.Count > 0)
                {
                    // The contact steps sit inside this block, so e-mails and phones are sent only
                    // when MutuarioDto has at least one borrower.
                    UAUPrompt.SetMessageProgress("Transmitindo mutuários...", 90);

                    foreach (var mutuario in dto.MutuarioDto)
                    {
                        // Borrowers are looked up by codPes. A person whose earlier reply was
                        // stored is not sent again.
                        var mutuarioTransmitido = ConsultarMutuario(mutuario.codPes);
                        if (mutuarioTransmitido == null)
                        {
                            // Borrowers are sent one request each, in list order.
                            UAUPrompt.SetMessage($"Transmitindo dados do mutuário com o CPF/CNPJ de '{mutuario.cpfCnpj}'", 0);
                            var responseCercMutuario = ConsumirRota(mutuario);

                            var httpStatusMutuario = responseCercMutuario.response[0].retorno.codigoHttp;
                            if (httpStatusMutuario == 201 || httpStatusMutuario == 200)
                            {
                                GravarMutuarioTransmitido(responseCercMutuario.response[0].conteudo, responseCercMutuario.JsonRequisicao, usuarioLogado);
                                jsonRetornoCerc.AppendLine("Transmissão do(s) mutuário(s) realizada com sucesso.").AppendLine();
                            }
                            else
                            {
                                jsonRetornoCerc.AppendLine("Falha na transmissão do mutuário.").AppendLine();
                                foreach (var retorno in responseCercMutuario.response[0].retorno.mensagens[0].erros)
                                {
                                    listaErros.Add(retorno);
                                }

                                return MensagemRetornoValidacao(listaErros, responseCercMutuario.JsonRequisicao, jsonRetornoCerc.ToString());
                            }
                        }
                    }

                    if (dto.MutuarioContatoEmailDto.Count > 0)
                    {
                        foreach (var contatoEmail in dto.MutuarioContatoEmailDto)
                        {
                            // A contato field may hold several addresses separated by semicolons.
                            // They are trimmed and blanks are dropped. Example: "first ; ;second"
                            // gives two entries, "first" and "second". An all-blank field gives
                            // none, so nothing is sent for it.
                            var email = contatoEmail.contato.Split(';').Select(x => x.Trim()).Where(x => x.Length > 0).ToArray();
                            foreach (var emailIndividual in email)
                            {
                                // The same DTO is reused: contato is overwritten with each address
                                // before that address is looked up and sent. After the loop, the
                                // DTO holds the last address.
                                contatoEmail.contato = emailIndividual;
                                if (!ContatoFoiTransmitido(contatoEmail.codPes, contatoEmail.contato) && contatoEmail.contato != null)
                                {
                                    UAUPrompt.SetMessage($"Transmitindo dados de email do mutuário com o CPF/CNPJ de '{contatoEmail.cpfCnpj}'", 0);
                                    // A fresh GUID is generated for each contact sent, so two
                                    // sends of the same address carry different idContato values.
                                    contatoEmail.idContato = Guid.NewGuid().ToString();
                                    var responseCercMutuarioEmail = ConsumirRota(contatoEmail);

                                    var httpStatusMutuarioEmail = responseCercMutuarioEmail.response[0].retorno.codigoHttp;
                                    if (httpStatusMutuarioEmail == 201 || httpStatusMutuarioEmail == 200)
                                    {
                                        GravarMutuarioContatoTransmitido(responseCercMutuarioEmail.response[0].conteudo, responseCercMutuarioEmail.JsonRequisicao, usuarioLogado);
                                        jsonRetornoCerc.AppendLine("Transmissão do(s) e-mail(s) do(s) mutuário(s) realizada com sucesso.").AppendLine();
                                    }
                                    else
                                    {
                                        jsonRetornoCerc.AppendLine("Falha na transmissão do e-mail do mutuário.").AppendLine();
                                        foreach (var retorno in responseCercMutuarioEmail.response[0].retorno.mensagens[0].erros)
                                        {
                                            listaErros.Add(retorno);
                                        }

                                        return MensagemRetornoValidacao(listaErros, responseCercMutuarioEmail.JsonRequisicao, jsonRetornoCerc.ToString());

                                    }
                                }
                            }
                        }
                    }

                    // Phone contacts are checked against the same ContatoFoiTransmitido lookup as
                    // e-mails, keyed by codPes and the contact value.
                    if (dto.MutuarioContatoTelefoneDto.Count > 0)
                    {
                        foreach (var contatoTel in dto.MutuarioContatoTelefoneDto)
                        {
                            // Phones are not split: the whole contato value is checked and sent as
                            // one contact.
                            if (!ContatoFoiTransmitido(contatoTel.codPes, contatoTel.contato))
                            {
                                UAUPrompt.SetMessage($"Transmitindo dados de telefone do mutuário com o CPF/CNPJ de '{contatoTel.cpfCnpj}'", 0);
                                contatoTel.idContato = Guid.NewGuid().ToString();
                                var responseCercMutuarioTelefone = ConsumirRota(contatoTel);

                                var httpStatusMutuarioTelefone = responseCercMutuarioTelefone.response[0].retorno.codigoHttp;
                                if (httpStatusMutuarioTelefone == 201 || httpStatusMutuarioTelefone == 200)
                                {
                                    GravarMutuarioContatoTransmitido(responseCercMutuarioTelefone.response[0].conteudo, responseCercMutuarioTelefone.JsonRequisicao, usuarioLogado);
                                    jsonRetornoCerc.AppendLine("Transmissão do(s) telefone(s) do(s) mutuário(s) realizada com sucesso.").AppendLine();
                                }
                                else
                                {
                                    jsonRetornoCerc.AppendLine("Falha na transmissão do telefone do mutuário.").AppendLine();
                                    foreach (var retorno in responseCercMutuarioTelefone.response[0].retorno.mensagens[0].erros)
                                    {
                                        listaErros.Add(retorno);
                                    }

                                    return MensagemRetornoValidacao(listaErros, responseCercMutuarioTelefone.JsonRequisicao, jsonRetornoCerc.ToString());
                                }
                            }
                        }
                    }
                }

                //Trasmição da lista de vínculos do mutuário com o contrato da venda
                if (dto.MutuarioVinculoContratoDto.Count > 0)
                {
                    // Links are grouped by contract reference so that one list request goes out
                    // per contract. The anonymous type keeps only the key, under the name
                    // Customer.
                    var listGroupVinculos = dto.MutuarioVinculoContratoDto.GroupBy(x => x.referenciaExternaContrato)
                     .Select(group => new
                     {
                         Customer = group.Key
                     }).ToList();

                    // Groups keep the order in which each contract reference first appears in
                    // MutuarioVinculoContratoDto.
                    foreach (var vinculo in listGroupVinculos)
                    {
                        var listaVinculosTranmit = new List<EnvioVinculoMutuarioContratoDto>();
                        // For each group, the full link list is scanned again to pick the links of
                        // that contract.
                        foreach (var aVinculo in dto.MutuarioVinculoContratoDto)
                        {
                            if (aVinculo.referenciaExternaContrato == vinculo.Customer)
                            {
                                var consultarVinculoTransmitido = string.Empty;
                                consultarVinculoTransmitido = ConsultarVinculoContratoMutuario(aVinculo.codPes, aVinculo.referenciaExternaContrato);
                                // When neither the registration number nor the project reference
                                // was found, the development DTO's own reference is used.
                                // Otherwise the stored reference is used, even when only the
                                // registration number was found.
                                if (numMatriculaEmpreendimentoTransmitido == null && refExternaProjetoTransmitida == null)
                                {
                                    aVinculo.referenciaExternaProjeto = dto.EmpreendimentoDto.referenciaExternaProjeto;
                                }
                                else
                                {
                                    aVinculo.referenciaExternaProjeto = refExternaProjetoTransmitida;
                                }

                                // Only links whose lookup returns null or empty are batched.
                                // Example: contract A has links for persons 1 and 2, with 1
                                // recorded, and contract B has one new link. Two requests go out:
                                // A with person 2 only, and B with its single link.
                                if (string.IsNullOrEmpty(consultarVinculoTransmitido))
                                {
                                    listaVinculosTranmit.Add(aVinculo);
                                }
                            }
                        }

                        // A contract whose links are all recorded sends no request.
                        if (listaVinculosTranmit.Count > 0)
                        {
                            UAUPrompt.SetMessage("Transmitindo vínculo dos mutuário com os contratos", 0);
                            var responseCercMutuarioVinculoContrato = ConsumirRotaLista(listaVinculosTranmit);

                            var httpStatusListaVinculos = responseCercMutuarioVinculoContrato.response[0].retorno.codigoHttp;
                            if (httpStatusListaVinculos == 201 || httpStatusListaVinculos == 200)
                            {
                                // One reply stores the whole batch of links for this contract.
                                GravarMutuarioVinculoContratoTransmitido(responseCercMutuarioVinculoContrato.response[0].conteudo, responseCercMutuarioVinculoContrato.JsonRequisicao, usuarioLogado);
                                jsonRetornoCerc.AppendLine("Transmissão do(s) vínculo(s) do(s) mutuário(s) com o(s) contrato(s) realizada com sucesso.").AppendLine();
                            }
                            else
                            {
                                jsonRetornoCerc.AppendLine("Falha na transmissão do vínculo do mutuário com o contrato.").AppendLine();
                                foreach (var retorno in responseCercMutuarioVinculoContrato.response[0].retorno.mensagens[0].erros)
                                {
                                    listaErros.Add(retorno);
                                }

                                return MensagemRetornoValidacao(listaErros, responseCercMutuarioVinculoContrato.JsonRequisicao, jsonRetornoCerc.ToString());
                            }
                        }
                    }
                }

                // The result is marked valid with status 200 only when no step reported a
                // failure.
                resultado.AddResultValid(true);

                // Reaching this point means every step either succeeded or was skipped.
                resultado.Status = StatusReturn.OK200;

                // The log is empty only when every step was skipped. In that case a fixed success
                // text is returned instead of the log.
                if (jsonRetornoCerc.ToString().Length > 0)
                {
                    resultado.AddMessage("A transmissão do registro de recebíveis retornou o seguinte log:\n");
                    resultado.AddMessage(jsonRetornoCerc.ToString());
                }
                else
                {
                    resultado.AddMessage("Transmissão realizada com sucesso.\n");
                }

                return resultado;
            }
            catch (Exception e)
            {
                // Any exception from any step lands here, including one from ValidarUsuario or
                // from indexing a reply. The result then carries a generic error line followed by
                // the exception text.
                UAUPrompt.SetMessageProgress("Erro na transmissão!", 100);
                resultado.AddResultValid(false);
                resultado.Status = StatusReturn.BadRequest400;

                resultado.AddMessage("Ocorreu um erro na transmissão.\n");
                resultado.AddMessage(e.Message);

                return resultado;
            }
        }

        /// <summary>
        /// Metodo FinalizarEmpreendimentoCerc
        /// </summary>
        /// <param name="dto"></param>
        /// <param name="usuarioLogado"></param>
        /// <param name="empresa"></param>
        /// <param name="numPcb"></param>
        /// <param name="mapProjeto"></param>
        /// <returns></returns>
        public IResultValue<bool> FinalizarEmpreendimentoCerc(InterfaceCerc.IEnvioEmpreendimentoCompletoDto dto, string usuarioLogado, int empresa, int numPcb, int mapProjeto)
        {
            // Unlike TransmitirDadosCerc, this method sets up credentials and a token itself
            // before it sends anything.
            IResultCreate<bool> resultado = ResultValueEx.NewResultValue<bool>();

            try
            {
                // Only the domicile id, project reference and registration number are looked up.
                // The blocks, units, contracts and borrowers in the DTO are not used here.
                var idDomicilioTransmitido = ConsultarDomicilioBancario(empresa, numPcb);
                var refExternaProjetoTransmitida = ConsultarReferenciaEmpreendimento(mapProjeto);
                var numMatriculaEmpreendimentoTransmitido = ConsultarEmpreendimento(mapProjeto);

                // A factory-created query object is stored in the consultaRecebiveis field and
                // used to load the project's configuration, which holds the credentials and the
                // environment flag.
                consultaRecebiveis = FabricaServicos.CriarInstanciaObjeto<IConsultaRecebiveis>();
                IMapaConfigEmpreendimento mapaConfiguracao = consultaRecebiveis.ConsultarDadosGerais(mapProjeto);

                // The credentials and endpoints are instance fields written here, ahead of
                // ObterTokenAcesso and ConsumirRota. They stay set on this object after the call
                // returns.
                client_id = mapaConfiguracao.Username_mce;
                client_secret = mapaConfiguracao.Password_mce;

                // Ambiente_mce equal to 1 selects the first pair of authentication and base
                // endpoints. Any other value, including 0, selects the second pair.
                if (mapaConfiguracao.Ambiente_mce == 1)
                {
                    Url_Autenticacao = "https://cad-int.cerc.inf.br/oauth/token";
                    Url = "https://imobiliario-int.cerc.inf.br/";
                }
                else
                {
                    Url_Autenticacao = "https://cad-prd.cerc.inf.br/oauth/token";
                    Url = "https://imobiliario-prd.cerc.inf.br/";
                }

                // Called after the fields above are set; its outcome is judged only by whether
                // Auth.access_token is null.
                ObterTokenAcesso();

                // A null token stops the method before any request. The ArgumentException carries
                // the guidance text, and the catch below turns it into a 400 result with that text
                // as its only message.
                if (Auth.access_token == null)
                {
                    var mensagemErro = new StringBuilder()
                        .Append("Retornou os seguinte erros:\n");
                    mensagemErro.Append("Não foi possível realizar a autenticação na cerc.\n");
                    mensagemErro.Append("Favor validar usuário e senha na configuração de empreendimentos na visão integração, no módulo Fiscal tela Mapa de lucro imboliário -> Configurações.\n");
                    throw new ArgumentException(mensagemErro.ToString());
                }

                var listaErros = new List<ErrosRetorno>();
                var jsonRetornoCerc = new StringBuilder();

                // Here the stored domicile id is always copied into the development DTO, whatever
                // the lookup returned.
                dto.EmpreendimentoDto.domicilioBancario = idDomicilioTransmitido.ToString();
                bool empreendimentoTransmitido = false;

                // Trasmição do empreendimento
                var responseCercEmpreendimento = ConsumirRota(dto.EmpreendimentoDto);

                // The development DTO is the only request this method sends. Its status is read
                // before the decision below.
                var httpStatusEmpreendimento = responseCercEmpreendimento.response[0].retorno.codigoHttp;


                if (numMatriculaEmpreendimentoTransmitido != null && numMatriculaEmpreendimentoTransmitido.ToString() == dto.EmpreendimentoDto.numeroMatricula.ToString())
                {
                    empreendimentoTransmitido = true;
                }

                // This check is the reverse of the one in TransmitirDadosCerc. The reply is
                // recorded only when the development is already stored with the same registration
                // number. Otherwise the request is still sent; a 400 reply is reported, any other
                // result is ignored and OK is returned.
                if (empreendimentoTransmitido || httpStatusEmpreendimento == 400)
                {
                    if (httpStatusEmpreendimento == 201 || httpStatusEmpreendimento == 200)
                    {
                        GravarEmpreendimentoTransmitido(responseCercEmpreendimento.response[0].conteudo, responseCercEmpreendimento.JsonRequisicao, usuarioLogado);
                        jsonRetornoCerc.AppendLine("Finalização do empreendimento realizada com sucesso.").AppendLine();
                    }
                    else
                    {
                        jsonRetornoCerc.AppendLine("Falha na finalização do empreendimento.").AppendLine();
                        foreach (var retorno in responseCercEmpreendimento.response[0].retorno.mensagens[0].erros)
                        {
                            listaErros.Add(retorno);
                        }

                        return MensagemRetornoValidacao(listaErros, responseCercEmpreendimento.JsonRequisicao, jsonRetornoCerc.ToString());
                    }
                }

                // Reached after a recorded success and also when the reply was ignored. In both
                // cases the result is valid with status 200.
                resultado.AddResultValid(true);

                resultado.Status = StatusReturn.OK200;

                // The log header is added even when the log is empty, for example when the reply
                // was ignored.
                resultado.AddMessage("A finalização do registro de recebíveis retornou o seguinte log:\n");
                resultado.AddMessage(jsonRetornoCerc.ToString());

                return resultado;
            }
            catch (Exception e)
            {
                // Unlike TransmitirDadosCerc, this catch shows no progress message and adds no
                // generic prefix; only the exception text is returned.
                resultado.AddResultValid(false);
                resultado.Status = StatusReturn.BadRequest400;

                resultado.AddMessage(e.Message);

                return resultado;
            }
        }

        /// <summary>
        /// Metodo InativarEmpreendimentoCerc
        /// </summary>
        /// <param name="dto"></param>
        /// <param name="usuarioLogado"></param>
        /// <param name="empresa"></param>
        /// <param name="numPcb"></param>
        /// <param name="mapProjeto"></param>
        /// <returns></returns>
        public IResultValue<bool> InativarEmpreendimentoCerc(InterfaceCerc.IEnvioEmpreendimentoCompletoDto dto, string usuarioLogado, int empresa, int numPcb, int mapProjeto)
        {
            // Runs the same steps as FinalizarEmpreendimentoCerc: lookups, configuration, token,
            // then one development request. Only the log texts differ.
            IResultCreate<bool> resultado = ResultValueEx.NewResultValue<bool>();

            try
            {
                var idDomicilioTransmitido = ConsultarDomicilioBancario(empresa, numPcb);
                var refExternaProjetoTransmitida = ConsultarReferenciaEmpreendimento(mapProjeto);
                var numMatriculaEmpreendimentoTransmitido = ConsultarEmpreendimento(mapProjeto);

                // The query object is created again on each call and stored in the
                // consultaRecebiveis field before the configuration is read.
                consultaRecebiveis = FabricaServicos.CriarInstanciaObjeto<IConsultaRecebiveis>();

                IMapaConfigEmpreendimento mapaConfiguracao = consultaRecebiveis.ConsultarDadosGerais(mapProjeto);

                client_id = mapaConfiguracao.Username_mce;
                client_secret = mapaConfiguracao.Password_mce;

                // Ambiente_mce equal to 1 picks the first endpoint pair; every other value picks
                // the second pair.
                if (mapaConfiguracao.Ambiente_mce == 1)
                {
                    Url_Autenticacao = "https://cad-int.cerc.inf.br/oauth/token";
                    Url = "https://imobiliario-int.cerc.inf.br/";
                }
                else
                {
                    Url_Autenticacao = "https://cad-prd.cerc.inf.br/oauth/token";
                    Url = "https://imobiliario-prd.cerc.inf.br/";
                }


                // The token is requested only after client_id, client_secret and both endpoints
                // are written above.
                ObterTokenAcesso();

                // Without a token the method throws before sending. The catch below returns a 400
                // result whose only message is the guidance text.
                if(Auth.access_token == null)
                {
                    var mensagemErro = new StringBuilder()
                        .Append("Retornou os seguinte erros:\n");
                    mensagemErro.Append("Não foi possível realizar a autenticação na cerc.\n");
                    mensagemErro.Append("Favor validar usuário e senha na configuração de empreendimentos na visão integração, no módulo Fiscal tela Mapa de lucro imboliário -> Configurações.\n");
                    throw new ArgumentException(mensagemErro.ToString());
                }

                var listaErros = new List<ErrosRetorno>();
                var jsonRetornoCerc = new StringBuilder();

                // The stored domicile id is written into the development DTO whatever the lookup
                // returned, exactly as in the finalize flow.
                dto.EmpreendimentoDto.domicilioBancario = idDomicilioTransmitido.ToString();
                bool empreendimentoTransmitido = false;

                // Trasmição do empreendimento
                var responseCercEmpreendimento = ConsumirRota(dto.EmpreendimentoDto);

                var httpStatusEmpreendimento = responseCercEmpreendimento.response[0].retorno.codigoHttp;

                if (numMatriculaEmpreendimentoTransmitido != null && numMatriculaEmpreendimentoTransmitido.ToString() == dto.EmpreendimentoDto.numeroMatricula.ToString())
                {
                    empreendimentoTransmitido = true;
                }

                // As in the finalize flow, the reply is recorded only for a development already
                // stored with a matching registration number. In any other case the request still
                // goes out; a 400 reply is reported, any other result is ignored.
                if (empreendimentoTransmitido || httpStatusEmpreendimento == 400)
                {
                    if (httpStatusEmpreendimento == 201 || httpStatusEmpreendimento == 200)
                    {
                        GravarEmpreendimentoTransmitido(responseCercEmpreendimento.response[0].conteudo, responseCercEmpreendimento.JsonRequisicao, usuarioLogado);
                        jsonRetornoCerc.AppendLine("Inativação do empreendimento realizada com sucesso.").AppendLine();
                    }
                    else
                    {
                        jsonRetornoCerc.AppendLine("Falha na inativação do empreendimento.").AppendLine();
                        foreach (var retorno in responseCercEmpreendimento.response[0].retorno.mensagens[0].erros)
                        {
                            listaErros.Add(retorno);
                        }

                        return MensagemRetornoValidacao(listaErros, responseCercEmpreendimento.JsonRequisicao, jsonRetornoCerc.ToString());
                    }
                }

                // Both a recorded success and an ignored reply reach this point and return a valid
                // 200 result.
                resultado.AddResultValid(true);

                resultado.Status = StatusReturn.OK200;

                resultado.AddMessage("A inativação do registro de recebíveis retornou o seguinte log:\n");
                // The log may be empty here when the reply was ignored; the header line is added
                // anyway.
                resultado.AddMessage(jsonRetornoCerc.ToString());

                return resultado;
            }
            catch (Exception e)
            {
                // Any exception, including the authentication failure above, becomes a 400 result
                // carrying only the exception text.
                resultado.AddResultValid(false);
                resultado.Status = StatusReturn.BadRequest400;

                resultado.AddMessage(e.Message);

                return resultado;
            }
        }
    }
}

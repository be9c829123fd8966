/*
 * Sends a project's sales contracts with their instalments, its borrowers with their e-mail and
 * phone contacts, and the borrower-to-contract links to the receivables registry. Each item or
 * batch goes out in its own call through ConsumirRota or ConsumirRotaLista. All three methods read
 * the status code from the first response entry. On 200 or 201 they write a success log and record
 * what was sent; on an error response (for contracts, only a 400) they write a failure log and
 * return at once through MensagemRetornoValidacao, so items sent before the failure stay sent.
 * Borrowers, contacts and links already found as transmitted are skipped, so a repeated call does
 * not resend them, and any exception becomes a failed result carrying its message.
 */
using System;
using Talledex.UAU.Api.Client.Core.Extensoes;
using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
using Talledex.UAU.Dal.Contracts.Interfaces.RegistroRecebiveis;
using Talledex.UAU.Dal.Interfaces.RegistroRecebiveis;
using Talledex.UAU.Helpers.Extensoes;
using Talledex.UAU.Helpers.Objetos;
using Talledex.UAU.RegistroRecebiveis.Entidades;
using Talledex.UAU.RegistroRecebiveis.Enumeradores;
using Talledex.UAU.RegistroRecebiveis.Interfaces;
using Talledex.UAU.RegistroRecebiveis.Interfaces.InterfaceCerc;
using Talledex.UAU.RegistroRecebiveis.Modelos;
using Newtonsoft.Json;
using RestSharp;
using System.Collections.Generic;
using System.Linq;
using System.Text;


namespace Talledex.UAU.RegistroRecebiveis
{
    partial class RegistroRecebiveis : ApiBase, IRegistroRecebiveis
    {
        #region Métodos Transmissão de Contrato - Cerc

        /// <summary>
        /// Sends each sales contract, then the instalment lists whose first item matches a
        /// contract's external reference. The first 400 response ends the whole send and returns
        /// the registry's validation errors; contracts already sent stay sent. Any other contract
        /// status ends the whole send with a failure and is neither logged nor recorded.
        /// </summary>
        public Helpers.Execucao.IResultValue<bool> TransmitirContratoCerc(IEnvioEmpreendimentoCompletoDto dto, int mapProjeto, string usuarioLogado, int empresa, int numPcb, int vendaHist = 0, TipoRegistroRecebiveis tipoRegistro = 0)
        {
            // Stays at its default status unless a contract is sent or an instalment send returns
            // 200, 201 or 400. An empty contract list returns it untouched.
            var resultado = Helpers.Execucao.ResultValueEx.NewResultValue<bool>();
            // Everything up to the final return sits in this try, so an exception from the
            // lookups, ValidarUsuario, a send or a recording step lands in the catch below.
            // Contracts sent and recorded before the exception stay that way.
            try
            {
                // The three lookups run once per call, before ValidarUsuario. Their results are
                // shared by every contract and every instalment list below.
                var domicilioBancario = ConsultarDomicilioBancario(empresa, numPcb);
                var projetoCerc = ConsultarEmpreendimento(mapProjeto);
                var referenciaProjeto = ConsultarReferenciaEmpreendimento(mapProjeto);

                ValidarUsuario(mapProjeto);
                // The instalment block is nested inside this check, so no instalments are sent
                // when the contract list is empty, even if ParcelasContratoDto has items.
                if (dto.ContratoVendaDto.Count > 0)
                {
                    // listaErros only gains entries in a branch that returns straight after, so
                    // when it is handed back it holds the errors of that one response. mensagens
                    // gathers progress text that reaches the caller only through
                    // MensagemRetornoValidacao.
                    List<ErrosRetorno> listaErros = new List<ErrosRetorno>();
                    StringBuilder mensagens = new StringBuilder();

                    foreach (var contratoEnvio in dto.ContratoVendaDto)
                    {
                        var identificador = IdentificadorRegistroRecebiveis.Nenhum;

                        // The reference is assigned when it was found and either the project or
                        // the bank domicile was found as well. With a reference but neither of the
                        // other two, the contract keeps the reference it arrived with.
                        if (projetoCerc != null && referenciaProjeto != null)
                        {
                            contratoEnvio.referenciaExternaProjeto = referenciaProjeto;
                        }

                        // The bank domicile replaces the contract's own value only when the lookup
                        // found one; otherwise the contract keeps what it arrived with.
                        if (domicilioBancario != null)
                        {
                            contratoEnvio.domicilioBancario = domicilioBancario;

                            if (referenciaProjeto != null)
                            {
                                contratoEnvio.referenciaExternaProjeto = referenciaProjeto;
                            }
                        }

                        // One call per contract. Only the first response entry is read, both for
                        // the status code and for the content recorded below.
                        var enviarContrato = ConsumirRota<EnvioContratoVendaDto>(contratoEnvio);

                        int httpCode = enviarContrato.response[0].retorno.codigoHttp;

                        #region 200 OK
                        if (httpCode == 201 || httpCode == 200)
                        {
                            // For a registration type outside these four cases, identificador
                            // stays Nenhum and the success log is still written with it.
                            switch (tipoRegistro)
                            {
                                case TipoRegistroRecebiveis.Distrato:
                                    identificador = IdentificadorRegistroRecebiveis.ContratoDistratoSucesso;
                                    break;
                                case TipoRegistroRecebiveis.Criacao:
                                    identificador = IdentificadorRegistroRecebiveis.ContratoCriacaoSucesso;
                                    break;
                                case TipoRegistroRecebiveis.Inativacao:
                                    identificador = IdentificadorRegistroRecebiveis.ContratoInativacaoSucesso;
                                    break;
                                case TipoRegistroRecebiveis.Renegociacao:
                                    identificador = IdentificadorRegistroRecebiveis.ContratoRenegociacaoSucesso;
                                    break;
                                default:
                                    break;
                            }

                            // The log stores both this JSON of the DTO and the JsonRequisicao
                            // returned with the response.
                            var jsonEnvio = ObterJsonEnvio(contratoEnvio).ToString();

                            // The contract is recorded before its log entry. The log takes the
                            // project reference from the response content, not from the lookup,
                            // unlike the instalment logs below.
                            GravarContratoTransmitido(enviarContrato.response[0].conteudo, enviarContrato.JsonRequisicao, usuarioLogado, vendaHist);

                            GravarLogRegistroRecebiveis(enviarContrato.response[0].conteudo.referenciaExternaProjeto, jsonEnvio, enviarContrato.JsonRequisicao, "", usuarioLogado,
                                CategoriaRegistroRecebiveis.Contrato, StatusRegistroRecebiveis.Sucesso, tipoRegistro, identificador);

                            // Appended once per contract sent, so three successful contracts leave
                            // three copies of this line in mensagens.
                            mensagens.AppendLine("Transmissão do(s) contrato(s) realizada com sucesso.").AppendLine();
                            resultado.Status = Helpers.Execucao.StatusReturn.Sucesso;

                        }
                        #endregion

                        #region 400 Bad Request
                        else if (httpCode == 400)
                        {
                            mensagens.AppendLine("Falha na transmissão do contrato.").AppendLine();
                            // mensagens[0] is read with no check, so a 400 body has to carry at
                            // least one message block. ObterErroCerc then turns the gathered
                            // errors into the text stored in the failure log.
                            foreach (var erro in enviarContrato.response[0].retorno.mensagens[0].erros)
                                listaErros.Add(erro);
                            var erroCerc = ObterErroCerc(listaErros);

                            switch (tipoRegistro)
                            {
                                case TipoRegistroRecebiveis.Distrato:
                                    identificador = IdentificadorRegistroRecebiveis.ContratoDistratoFalha;
                                    break;
                                case TipoRegistroRecebiveis.Criacao:
                                    identificador = IdentificadorRegistroRecebiveis.ContratoCriacaoFalha;
                                    break;
                                case TipoRegistroRecebiveis.Inativacao:
                                    identificador = IdentificadorRegistroRecebiveis.ContratoInativacaoFalha;
                                    break;
                                case TipoRegistroRecebiveis.Renegociacao:
                                    identificador = IdentificadorRegistroRecebiveis.ContratoRenegociacaoFalha;
                                    break;
                                default:
                                    break;
                            }

                            var jsonEnvio = ObterJsonEnvio(contratoEnvio).ToString();

                            GravarLogRegistroRecebiveis(enviarContrato.response[0].conteudo.referenciaExternaProjeto, jsonEnvio, enviarContrato.JsonRequisicao, erroCerc, usuarioLogado,
                                CategoriaRegistroRecebiveis.Contrato, StatusRegistroRecebiveis.Falha, tipoRegistro, identificador);

                            // The caller does not receive this object: MensagemRetornoValidacao
                            // builds the returned result from the errors, the request JSON and the
                            // text gathered so far.
                            resultado.Status = Helpers.Execucao.StatusReturn.Falha;
                            return MensagemRetornoValidacao(listaErros, enviarContrato.JsonRequisicao, mensagens.ToString());

                        }
                        #endregion
                        else
                        {
                            // Any status besides 200, 201 and 400, such as a 500, returns here
                            // without reading the response's error list. resultado is marked
                            // invalid and carries a generic warning.
                            resultado.AddResultValid(false);
                            resultado.Status = Helpers.Execucao.StatusReturn.Falha;
                            resultado.AddMessage("Falha na transmissão do contrato.\n", Helpers.Execucao.StatusPendencia.Aviso);
                            return resultado;
                        }
                    }

                    // Instalments are sent only after every contract has been sent successfully,
                    // because each contract failure returns before this point.
                    if (dto.ParcelasContratoDto != null && dto.ParcelasContratoDto.Count > 0)
                    {
                        // This condition differs from the one used for contracts: the project
                        // lookup must succeed too, and the bank domicile plays no part. Otherwise
                        // the items keep the references they arrived with.
                        if (projetoCerc != null && referenciaProjeto != null)
                        {
                            foreach (var parcela in dto.ParcelasContratoDto)
                            {
                                foreach (var itemParcela in parcela)
                                {
                                    itemParcela.referenciaExternaProjeto = referenciaProjeto;
                                }
                            }
                        }

                        // Every contract is compared with every instalment list. Two contracts and
                        // three lists make six comparisons, and there are as many sends as there
                        // are matches.
                        foreach (var contratoEnvio in dto.ContratoVendaDto)
                        {
                            foreach (var parcelaEnvio in dto.ParcelasContratoDto)
                            {
                                var identificador = IdentificadorRegistroRecebiveis.Nenhum;

                                // The match uses only the first item of each list, so each list
                                // needs at least one item. A list matching no contract is never
                                // sent, and a list matching two contracts with the same reference
                                // is sent twice.
                                if (parcelaEnvio[0].referenciaExternaContrato == contratoEnvio.referenciaExternaContrato)
                                {
                                    // Each matching list goes out whole, in one call.
                                    var enviarParcelas = ConsumirRotaLista<List<EnvioParcelaContratoDto>>(parcelaEnvio);

                                    int httpCode = enviarParcelas.response[0].retorno.codigoHttp;

                                    #region 200 Ok
                                    if (httpCode == 201 || httpCode == 200)
                                    {
                                        // Only Criacao has instalment identifiers; every other
                                        // type logs with Nenhum.
                                        if (tipoRegistro == TipoRegistroRecebiveis.Criacao)
                                        {
                                            identificador = IdentificadorRegistroRecebiveis.ParcelasCriacaoSucesso;
                                        }

                                        var jsonEnvio = ObterJsonEnvioLista(parcelaEnvio).ToString();

                                        // The lists are recorded before the log. Unlike the
                                        // contract branch, the log uses the looked-up
                                        // referenciaProjeto, which is null when that lookup found
                                        // nothing.
                                        GravarParcelasContratoTransmitidos(enviarParcelas.response[0].conteudo, enviarParcelas.JsonRequisicao, usuarioLogado);

                                        GravarLogRegistroRecebiveis(referenciaProjeto, jsonEnvio, enviarParcelas.JsonRequisicao, "", usuarioLogado,
                                            CategoriaRegistroRecebiveis.ParcelasContrato, StatusRegistroRecebiveis.Sucesso, tipoRegistro, identificador);

                                        resultado.Status = Helpers.Execucao.StatusReturn.Sucesso;
                                    }
                                    #endregion

                                    #region 400 Bad Request
                                    else
                                    {
                                        // Every status other than 200 or 201 lands here, not just
                                        // 400. The error list is read from the first message
                                        // block, as in the contract branch.
                                        mensagens.AppendLine("Falha na transmissão das parcelas do contrato.").AppendLine();
                                        foreach (var erro in enviarParcelas.response[0].retorno.mensagens[0].erros)
                                            listaErros.Add(erro);
                                        var erroCerc = ObterErroCerc(listaErros);
                                        if (tipoRegistro == TipoRegistroRecebiveis.Criacao)
                                        {
                                            identificador = IdentificadorRegistroRecebiveis.ParcelasCriacaoFalha;
                                        }

                                        var jsonEnvio = ObterJsonEnvioLista(parcelaEnvio).ToString();

                                        GravarLogRegistroRecebiveis(referenciaProjeto, jsonEnvio, enviarParcelas.JsonRequisicao, erroCerc, usuarioLogado,
                                            CategoriaRegistroRecebiveis.ParcelasContrato, StatusRegistroRecebiveis.Falha, tipoRegistro, identificador);

                                        resultado.Status = Helpers.Execucao.StatusReturn.Falha;
                                        // Instalment lists already sent, for this contract or
                                        // earlier ones, stay sent and recorded. All contracts are
                                        // already sent by this point.
                                        return MensagemRetornoValidacao(listaErros, enviarParcelas.JsonRequisicao, mensagens.ToString());
                                    }
                                    #endregion
                                }
                            }

                            // Appended once per contract after its lists are scanned, even when no
                            // list matched it.
                            mensagens.AppendLine("Transmissão da(s) parcelas(s) do contrato realizada com sucesso.").AppendLine();
                        }
                    }
                }
                // After at least one send, this result carries the Sucesso status set by the last
                // send. It carries none of the mensagens text, and it is not marked valid or
                // invalid here.
                return resultado;
            }
            catch (Exception ex)
            {
                // The exception's message is added after the generic warning, so the caller sees
                // both.
                resultado.AddResultValid(false);
                resultado.Status = Helpers.Execucao.StatusReturn.Falha;
                resultado.AddMessage("Ocorreu um erro na transmissão.\n", Helpers.Execucao.StatusPendencia.Aviso);
                resultado.AddMessage(ex.Message, Helpers.Execucao.StatusPendencia.Aviso);
                return resultado;
            }
        }
        #endregion

        #region Métodos Transmissão de Mutuário - Cerc

        /// <summary>
        /// Sends each borrower not yet recorded as transmitted, then each e-mail address, then each
        /// phone contact not yet transmitted. It stops at the first error response and returns its
        /// validation errors. Contacts are looked at only when the borrower list has items, since
        /// their blocks sit inside that check.
        /// </summary>
        public Helpers.Execucao.IResultValue<bool> TransmitirMutuarioCerc(IEnvioEmpreendimentoCompletoDto dto, int mapProjeto, string usuarioLogado, TipoRegistroRecebiveis tipoRegistro = 0)
        {
            // Keeps its default status when nothing is sent, for instance when every borrower and
            // contact has already been transmitted.
            var resultado = Helpers.Execucao.ResultValueEx.NewResultValue<bool>();

            try
            {
                // No project lookups are made here, unlike the contract and link methods. Every
                // log takes the project reference from dto.EmpreendimentoDto.
                ValidarUsuario(mapProjeto);
                if (dto.MutuarioDto.Count > 0)
                {
                    List<ErrosRetorno> listaErros = new List<ErrosRetorno>();
                    StringBuilder mensagens = new StringBuilder();

                    foreach (var mutuarioEnvio in dto.MutuarioDto)
                    {
                        var identificador = IdentificadorRegistroRecebiveis.Nenhum;

                        // Looked up by codPes alone, so a borrower found here is skipped with no
                        // log and no message.
                        var mutuarioTransmitido = ConsultarMutuario(mutuarioEnvio.codPes);

                        if (mutuarioTransmitido == null)
                        {
                            var enviarMutuario = ConsumirRota(mutuarioEnvio);

                            int httpCode = enviarMutuario.response[0].retorno.codigoHttp;

                            #region 200 OK
                            // Both 200 and 201 count as success.
                            if (httpCode == 201 || httpCode == 200)
                            {
                                if (tipoRegistro == TipoRegistroRecebiveis.Criacao)
                                {
                                    identificador = IdentificadorRegistroRecebiveis.MutuarioDadosPessoaisCriacaoSucesso;
                                }

                                var jsonEnvio = ObterJsonEnvio(mutuarioEnvio).ToString();

                                // The log is written before the borrower is recorded, the opposite
                                // order from the contract method.
                                GravarLogRegistroRecebiveis(dto.EmpreendimentoDto.referenciaExternaProjeto, jsonEnvio, enviarMutuario.JsonRequisicao, "", usuarioLogado,
                                        CategoriaRegistroRecebiveis.MutuarioDadosPessoais, StatusRegistroRecebiveis.Sucesso, tipoRegistro, identificador);

                                GravarMutuarioTransmitido(enviarMutuario.response[0].conteudo, enviarMutuario.JsonRequisicao, usuarioLogado);
                                mensagens.AppendLine("Transmissão do(s) mutuário(s) realizada com sucesso.").AppendLine();
                                resultado.Status = Helpers.Execucao.StatusReturn.Sucesso;
                            }
                            #endregion

                            #region 400 Bad Request
                            else
                            {
                                // Any status other than 200 or 201 is handled as a validation
                                // failure, with errors read from the first message block.
                                mensagens.AppendLine("Falha na transmissão do mutuário.").AppendLine();
                                foreach (var erro in enviarMutuario.response[0].retorno.mensagens[0].erros)
                                    listaErros.Add(erro);
                                var erroCerc = ObterErroCerc(listaErros);

                                if (tipoRegistro == TipoRegistroRecebiveis.Criacao)
                                {
                                    identificador = IdentificadorRegistroRecebiveis.MutuarioDadosPessoaisCriacaoFalha;
                                }

                                var jsonEnvio = ObterJsonEnvio(mutuarioEnvio).ToString();
                                GravarLogRegistroRecebiveis(dto.EmpreendimentoDto.referenciaExternaProjeto, jsonEnvio, enviarMutuario.JsonRequisicao, erroCerc, usuarioLogado,
                                    CategoriaRegistroRecebiveis.MutuarioDadosPessoais, StatusRegistroRecebiveis.Falha, tipoRegistro, identificador);

                                resultado.Status = Helpers.Execucao.StatusReturn.Falha;
                                // Borrowers sent earlier in the loop stay recorded, and no e-mail
                                // or phone is sent.
                                return MensagemRetornoValidacao(listaErros, enviarMutuario.JsonRequisicao, mensagens.ToString());
                            }
                            #endregion
                        }
                    }


                    // E-mails go out before phones, and only after every borrower has been sent.
                    if (dto.MutuarioContatoEmailDto.Count > 0)
                    {
                        foreach (var contatoEnvio in dto.MutuarioContatoEmailDto)
                        {
                            // One contact can hold several addresses separated by ';'. Each piece
                            // is sent on its own, and the DTO's contato field is overwritten in
                            // place for each one. Pieces are trimmed, and empty pieces, such as
                            // one after a trailing ';', are skipped.
                            var separarEmails = contatoEnvio.contato.Split(';').Select(e => e.Trim()).Where(e => e.Length > 0).ToArray();

                            foreach (var email in separarEmails)
                            {
                                var identificador = IdentificadorRegistroRecebiveis.Nenhum;

                                // The check and the send both use the single address just written
                                // into contato. After the loop the DTO keeps the last piece: a
                                // value with two addresses ends holding the second one.
                                contatoEnvio.contato = email;

                                // A pair of person code and address that was already transmitted
                                // is skipped without a log or message.
                                if (ContatoFoiTransmitido(contatoEnvio.codPes, contatoEnvio.contato) == false && contatoEnvio.contato != null)
                                {
                                    // A new identifier is made for every send, replacing any value
                                    // the DTO held. Each address split from one contact therefore
                                    // goes out with its own idContato.
                                    contatoEnvio.idContato = Guid.NewGuid().ToString();

                                    var enviarContato = ConsumirRota(contatoEnvio);

                                    int httpCode = enviarContato.response[0].retorno.codigoHttp;

                                    #region 200 OK
                                    if (httpCode == 201 || httpCode == 200)
                                    {
                                        if (tipoRegistro == TipoRegistroRecebiveis.Criacao)
                                        {
                                            identificador = IdentificadorRegistroRecebiveis.MutuarioDadosContatoCriacaoSucesso;
                                        }

                                        var jsonEnvio = ObterJsonEnvio(contatoEnvio).ToString();

                                        GravarLogRegistroRecebiveis(dto.EmpreendimentoDto.referenciaExternaProjeto, jsonEnvio, enviarContato.JsonRequisicao, "", usuarioLogado,
                                        CategoriaRegistroRecebiveis.MutuarioDadosContato, StatusRegistroRecebiveis.Sucesso, tipoRegistro, identificador);

                                        // Recorded after its log entry, as with borrowers.
                                        GravarMutuarioContatoTransmitido(enviarContato.response[0].conteudo, enviarContato.JsonRequisicao, usuarioLogado);
                                        mensagens.AppendLine("Transmissão do(s) e-mail(s) do(s) mutuário(s) realizada com sucesso.").AppendLine();
                                        resultado.Status = Helpers.Execucao.StatusReturn.Sucesso;
                                    }
                                    #endregion

                                    #region 400 Bad Request
                                    else
                                    {
                                        // Any status other than 200 or 201 lands here. Borrowers
                                        // and e-mails already sent stay recorded, and no phone is
                                        // sent.
                                        mensagens.AppendLine("Falha na transmissão do e-mail do mutuário.").AppendLine();
                                        foreach (var erro in enviarContato.response[0].retorno.mensagens[0].erros)
                                            listaErros.Add(erro);
                                        var erroCerc = ObterErroCerc(listaErros);

                                        if (tipoRegistro == TipoRegistroRecebiveis.Criacao)
                                        {
                                            identificador = IdentificadorRegistroRecebiveis.MutuarioDadosContatoCriacaoFalha;
                                        }

                                        var jsonEnvio = ObterJsonEnvio(contatoEnvio).ToString();

                                        GravarLogRegistroRecebiveis(dto.EmpreendimentoDto.referenciaExternaProjeto, jsonEnvio, enviarContato.JsonRequisicao, erroCerc, usuarioLogado,
                                        CategoriaRegistroRecebiveis.MutuarioDadosContato, StatusRegistroRecebiveis.Falha, tipoRegistro, identificador);

                                        resultado.Status = Helpers.Execucao.StatusReturn.Falha;
                                        return MensagemRetornoValidacao(listaErros, enviarContato.JsonRequisicao, mensagens.ToString());
                                    }
                                    #endregion
                                }
                            }
                        }

                    }

                    // Phones are not split on ';'. Each contato value is checked and sent as one
                    // piece.
                    if (dto.MutuarioContatoTelefoneDto.Count > 0)
                    {
                        foreach (var contatoEnvio in dto.MutuarioContatoTelefoneDto)
                        {
                            var identificador = IdentificadorRegistroRecebiveis.Nenhum;
                            // The transmitted check takes the person code and the whole contato
                            // value.
                            if (ContatoFoiTransmitido(contatoEnvio.codPes, contatoEnvio.contato) == false)
                            {
                                // A new idContato is made for every send, as with e-mails.
                                contatoEnvio.idContato = Guid.NewGuid().ToString();

                                var enviarContato = ConsumirRota(contatoEnvio);

                                int httpCode = enviarContato.response[0].retorno.codigoHttp;

                                #region 200 OK
                                if (httpCode == 201 || httpCode == 200)
                                {
                                    if (tipoRegistro == TipoRegistroRecebiveis.Criacao)
                                    {
                                        identificador = IdentificadorRegistroRecebiveis.MutuarioDadosContatoCriacaoSucesso;
                                    }

                                    var jsonEnvio = ObterJsonEnvio(contatoEnvio).ToString();

                                    GravarLogRegistroRecebiveis(dto.EmpreendimentoDto.referenciaExternaProjeto, jsonEnvio, enviarContato.JsonRequisicao, "", usuarioLogado,
                                    CategoriaRegistroRecebiveis.MutuarioDadosContato, StatusRegistroRecebiveis.Sucesso, tipoRegistro, identificador);

                                    // Recorded after its log entry, as in the other branches of
                                    // this method.
                                    GravarMutuarioContatoTransmitido(enviarContato.response[0].conteudo, enviarContato.JsonRequisicao, usuarioLogado);
                                    mensagens.AppendLine("Transmissão do(s) telefone(s) do(s) mutuário(s) realizada com sucesso.").AppendLine();
                                    resultado.Status = Helpers.Execucao.StatusReturn.Sucesso;
                                }
                                #endregion

                                #region 400 Bad Request
                                else
                                {
                                    // Any status other than 200 or 201 lands here. All borrowers,
                                    // all e-mails and earlier phones stay sent.
                                    mensagens.AppendLine("Falha na transmissão do telefone do mutuário.").AppendLine();
                                    foreach (var erro in enviarContato.response[0].retorno.mensagens[0].erros)
                                        listaErros.Add(erro);
                                    var erroCerc = ObterErroCerc(listaErros);
                                    if (tipoRegistro == TipoRegistroRecebiveis.Criacao)
                                    {
                                        identificador = IdentificadorRegistroRecebiveis.MutuarioDadosContatoCriacaoFalha;
                                    }

                                    var jsonEnvio = ObterJsonEnvio(contatoEnvio).ToString();

                                    GravarLogRegistroRecebiveis(dto.EmpreendimentoDto.referenciaExternaProjeto, jsonEnvio, enviarContato.JsonRequisicao, erroCerc, usuarioLogado,
                                        CategoriaRegistroRecebiveis.MutuarioDadosContato, StatusRegistroRecebiveis.Falha, tipoRegistro, identificador);

                                    resultado.Status = Helpers.Execucao.StatusReturn.Falha;
                                    return MensagemRetornoValidacao(listaErros, enviarContato.JsonRequisicao, mensagens.ToString());
                                }
                                #endregion
                            }
                        }
                    }
                }
                // When every send succeeded, the result carries the status of the last send and
                // none of the mensagens text.
                return resultado;
            }
            catch (Exception ex)
            {
                // An e-mail contact whose contato is null makes Split throw, and that also ends
                // here. Anything sent before the exception stays recorded.
                resultado.AddResultValid(false);
                resultado.Status = Helpers.Execucao.StatusReturn.Falha;
                resultado.AddMessage("Ocorreu um erro na transmissão.\n", Helpers.Execucao.StatusPendencia.Aviso);
                resultado.AddMessage(ex.Message, Helpers.Execucao.StatusPendencia.Aviso);
                return resultado;
            }
        }
        #endregion

        #region Métodos Transmissão de Mutuário/Contrato - Cerc

        /// <summary>
        /// Sends the borrower-to-contract links in one batch per distinct contract reference,
        /// leaving out links already recorded as transmitted. It stops at the first error response
        /// and returns its validation errors. Contracts before the failing one keep their batches
        /// sent and recorded.
        /// </summary>
        public Helpers.Execucao.IResultValue<bool> TransmitirMutuarioVinculoCerc(IEnvioEmpreendimentoCompletoDto dto, int mapProjeto, string usuarioLogado, TipoRegistroRecebiveis tipoRegistro = 0)
        {
            var resultado = Helpers.Execucao.ResultValueEx.NewResultValue<bool>();
            try
            {
                // Both lookups run once, before ValidarUsuario. Together they decide which project
                // reference each link is given.
                var projetoCerc = ConsultarEmpreendimento(mapProjeto);
                var referenciaProjeto = ConsultarReferenciaEmpreendimento(mapProjeto);

                ValidarUsuario(mapProjeto);
                // An empty link list returns resultado untouched.
                if (dto.MutuarioVinculoContratoDto.Count > 0)
                {
                    List<ErrosRetorno> listaErros = new List<ErrosRetorno>();
                    StringBuilder mensagens = new StringBuilder();

                    // GroupBy keeps keys in the order they first appear, so batches go out in the
                    // order their contracts first show up. Links for contracts A, B, A give the
                    // keys A then B.
                    foreach (var agruparVinculoPorContrato in dto.MutuarioVinculoContratoDto.GroupBy(x => x.referenciaExternaContrato).Select(group => new
                    {
                        ReferenciaExternaContrato = group.Key
                    }).ToList())
                    {
                        var identificador = IdentificadorRegistroRecebiveis.Nenhum;
                        // Built fresh for each contract reference, so a batch never mixes
                        // contracts.
                        List<EnvioVinculoMutuarioContratoDto> envioMultiploContratoPorMutuario = new List<EnvioVinculoMutuarioContratoDto>();

                        // The whole link list is scanned again for each key, taking the links that
                        // carry that contract reference.
                        foreach (var vinculoMutuarioCotrato in dto.MutuarioVinculoContratoDto)
                        {
                            if (vinculoMutuarioCotrato.referenciaExternaContrato == agruparVinculoPorContrato.ReferenciaExternaContrato)
                            {
                                // A null or empty result means the link has not been transmitted;
                                // any other value keeps it out of the batch.
                                var transmitido = ConsultarVinculoContratoMutuario(vinculoMutuarioCotrato.codPes, vinculoMutuarioCotrato.referenciaExternaContrato);

                                // The DTO's own project reference is used only when both lookups
                                // returned null; otherwise referenciaProjeto is written. The
                                // reference is set even on links that are then left out as already
                                // transmitted.
                                if (projetoCerc == null && referenciaProjeto == null)
                                {
                                    vinculoMutuarioCotrato.referenciaExternaProjeto = dto.EmpreendimentoDto.referenciaExternaProjeto;
                                }
                                else
                                {
                                    vinculoMutuarioCotrato.referenciaExternaProjeto = referenciaProjeto;
                                }

                                if (string.IsNullOrEmpty(transmitido))
                                {
                                    envioMultiploContratoPorMutuario.Add(vinculoMutuarioCotrato);
                                }
                            }
                        }

                        // When every link of a contract was already transmitted, no call is made
                        // and nothing is logged for it. Links A/1, A/2 and B/1 with A/2 already
                        // transmitted give two calls: one with A/1 and one with B/1.
                        if (envioMultiploContratoPorMutuario.Count > 0)
                        {
                            // The batch goes out in one call, and only the first response entry is
                            // read.
                            var enviarVinculoMutuario = ConsumirRotaLista(envioMultiploContratoPorMutuario);

                            int httpCode = enviarVinculoMutuario.response[0].retorno.codigoHttp;

                            #region 200 Ok
                            if (httpCode == 201 || httpCode == 200)
                            {
                                if (tipoRegistro == TipoRegistroRecebiveis.Criacao)
                                {
                                    identificador = IdentificadorRegistroRecebiveis.MutuarioVinculoCriacaoSucesso;
                                }

                                var jsonEnvio = ObterJsonEnvioLista(envioMultiploContratoPorMutuario).ToString();

                                // The log uses the looked-up referenciaProjeto, not the fallback
                                // written into the links. It is written before the batch is
                                // recorded.
                                GravarLogRegistroRecebiveis(referenciaProjeto, jsonEnvio, enviarVinculoMutuario.JsonRequisicao, "", usuarioLogado,
                                        CategoriaRegistroRecebiveis.MutuarioVinculo, StatusRegistroRecebiveis.Sucesso, tipoRegistro, identificador);

                                GravarMutuarioVinculoContratoTransmitido(enviarVinculoMutuario.response[0].conteudo, enviarVinculoMutuario.JsonRequisicao, usuarioLogado);
                                mensagens.AppendLine("Transmissão do(s) vínculo(s) do(s) mutuário(s) com o(s) contrato(s) realizada com sucesso.").AppendLine();
                                resultado.Status = Helpers.Execucao.StatusReturn.Sucesso;
                            }
                            #endregion

                            #region 400 Bad Request
                            else
                            {
                                // Any status other than 200 or 201 lands here, with errors read
                                // from the first message block.
                                mensagens.AppendLine("Falha na transmissão do vínculo do mutuário com o contrato.").AppendLine();
                                foreach (var erro in enviarVinculoMutuario.response[0].retorno.mensagens[0].erros)
                                    listaErros.Add(erro);
                                var erroCerc = ObterErroCerc(listaErros);
                                if (tipoRegistro == TipoRegistroRecebiveis.Criacao)
                                {
                                    identificador = IdentificadorRegistroRecebiveis.MutuarioVinculoCriacaoFalha;
                                }

                                var jsonEnvio = ObterJsonEnvioLista(envioMultiploContratoPorMutuario).ToString();
                                GravarLogRegistroRecebiveis(referenciaProjeto, jsonEnvio, enviarVinculoMutuario.JsonRequisicao, erroCerc, usuarioLogado,
                                    CategoriaRegistroRecebiveis.MutuarioVinculo, StatusRegistroRecebiveis.Falha, tipoRegistro, identificador);

                                resultado.Status = Helpers.Execucao.StatusReturn.Falha;
                                // Batches for earlier contract references stay sent and recorded;
                                // later ones are not sent.
                                return MensagemRetornoValidacao(listaErros, enviarVinculoMutuario.JsonRequisicao, mensagens.ToString());
                            }
                            #endregion
                        }
                    }

                }
                // Holds the status of the last batch sent, or the default status when every link
                // was already transmitted.
                return resultado;
            }
            catch (Exception ex)
            {
                // An exception from a lookup, ValidarUsuario, a send or a recording step ends
                // here. Batches sent before it stay recorded.
                resultado.AddResultValid(false);
                resultado.Status = Helpers.Execucao.StatusReturn.Falha;
                resultado.AddMessage("Ocorreu um erro na transmissão.\n", Helpers.Execucao.StatusPendencia.Aviso);
                resultado.AddMessage(ex.Message, Helpers.Execucao.StatusPendencia.Aviso);
                return resultado;
            }
        }
        #endregion
    }
}

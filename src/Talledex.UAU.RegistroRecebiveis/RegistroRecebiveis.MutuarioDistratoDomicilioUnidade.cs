/*
 * Pushes local receivables data to the CERC registry: changed buyer records, cancelled sales
 * (distratos), a development's bank domicile and its units. The buyer and distrato methods read
 * pending rows through IRegistroRecebiveisService inside a unit of work. They build CERC DTOs and
 * hand them to AtualizarMutuariosCerc or TransmitirContratoCerc. The domicile and unit methods
 * work from a DTO the caller supplies, send it with ConsumirRota, and count HTTP 200 or 201 as
 * success. On success they persist the returned content and write a log entry with
 * GravarLogRegistroRecebiveis. On a failed code they log the CERC errors and return the result
 * built by MensagemRetornoValidacao, while exceptions become a BadRequest result carrying the
 * exception message.
 */
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
using Talledex.UAU.RegistroRecebiveis.Interfaces;
using Talledex.UAU.Helpers.Sistema;
using Newtonsoft.Json;
using Talledex.UAU.Helpers.Execucao;
using Talledex.UAU.Dal.Contracts.Services;
using System.Text;
using System;
using Talledex.UAU.RegistroRecebiveis.Enumeradores;
using Talledex.UAU.RegistroRecebiveis.Interfaces.InterfaceCerc;
using Talledex.UAU.RegistroRecebiveis.Modelos.DtoCerc;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.RegistroRecebiveis.Modelos;
using System.Threading.Tasks;
using Talledex.UAU.Dal.Contracts;

namespace Talledex.UAU.RegistroRecebiveis
{
    internal partial class RegistroRecebiveis : ApiBase, IRegistroRecebiveis
    {
        // Métodos implementados ficam nesta partial class
        public string TransmitirMutuarioAtualizado()
        {
            // Compares each sale already sent to the registry with the local buyer data and
            // re-sends every buyer whose fields differ, one batch per development. Always returns
            // an empty string; the outcome of the send is not reported to the caller.
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                // Consultar dados do mutuários já transmitidos ao CERC
                List<IRegistroRecVisEmpreenDto> listaVenda = uow.NewService<IRegistroRecebiveisService>().ConsultarEmpreendimentosTransmitidosParaAtualizacao().ToList();
                // This list and the next are filled in parallel under one lock and stay
                // index-aligned: entry i of the id list is the development of buyer i, which the
                // grouping at the end depends on.
                List<EnvioMutuarioDto> listaMutuarioAtualizar = new List<EnvioMutuarioDto>();
                List<int> listaNumMapaConfigEmpreendimento = new List<int>();
                // With no transmitted developments nothing is compared or sent.
                if (listaVenda.Count > 0)
                {
                    foreach (var empreendimento in listaVenda)
                    {
                        IEnumerable<IContratoDto> contratos = uow.NewService<IRegistroRecebiveisService>().ConsultarRegistroRecebiveisContrato(empreendimento.IdMapaConfigEmp);
                        // CERC buyers are fetched once per development, and the same response body
                        // is reused for every contract of that development.
                        var res = this.GetMutuarioCerc(empreendimento.IdMapaConfigEmp); //consulta mutuários do cerc
                        string conteudoErp = res.Content;
                        foreach (var contrato in contratos)
                        {
                            // Local buyers of this one sale, looked up by company, obra and sale
                            // number.
                            var mutuarios = uow.NewService<IRegistroRecebiveisService>().ConsultarRegistroRecebiveisMutuario(contrato.Empresa, contrato.Obra, contrato.Venda); //consulta mutuario
                            List<IRegistroRecebiveisMutuarioDto> dadosMutuariosUAU = mutuarios.ToList();
                            RetornoCerc<List<GetMutuarioDto>> retornoCerc = new RetornoCerc<List<GetMutuarioDto>>();

                            // An empty CERC body skips this contract, so none of its buyers are
                            // compared.
                            if (!string.IsNullOrEmpty(conteudoErp))
                            {
                                // The body is deserialized again for each contract, and each pass
                                // compares the whole CERC list with this contract's buyers only. A
                                // buyer belonging to more than one contract of the development can
                                // therefore be queued once per such contract.
                                retornoCerc.conteudo = JsonDeserializar<List<GetMutuarioDto>>(conteudoErp); //mutuarios cerc 
                                var mutuarioAProcessar = retornoCerc.conteudo;
                                // CERC buyers are checked concurrently, so the shared lists are
                                // only written inside the lock below.
                                Parallel.ForEach(mutuarioAProcessar, (mutuarioTransmitido) =>
                                {
                                    bool houveAlteracao = false;
                                    // Matching is by CPF/CNPJ; CERC buyers with no local match are
                                    // ignored, and if the contract has duplicates the first local
                                    // one is used.
                                    var mutuarioUAU = dadosMutuariosUAU.Where(x => x.CpfCnpj == mutuarioTransmitido.cpfCnpj).FirstOrDefault();
                                    if (mutuarioUAU != null)
                                    {
                                        if (!((mutuarioTransmitido.Equals(mutuarioUAU))))
                                        {
                                            if (mutuarioTransmitido != null)
                                            {
                                                // All eleven fields are checked rather than stopping
                                                // at the first difference; any single differing
                                                // field is enough to resend the buyer.
                                                if (mutuarioTransmitido.nome != mutuarioUAU.NomeRazaoSocial) { houveAlteracao = true; }
                                                if (mutuarioTransmitido.cep != mutuarioUAU.Cep) { houveAlteracao = true; }
                                                if (mutuarioTransmitido.logradouro != mutuarioUAU.Logradouro) { houveAlteracao = true; }
                                                if (mutuarioTransmitido.numero != mutuarioUAU.Numero) { houveAlteracao = true; }
                                                if (mutuarioTransmitido.complemento != mutuarioUAU.Complemento) { houveAlteracao = true; }
                                                if (mutuarioTransmitido.rg != mutuarioUAU.Rg) { houveAlteracao = true; }
                                                if (mutuarioTransmitido.rgOrgao != mutuarioUAU.RgOrgao) { houveAlteracao = true; }
                                                // The local date is formatted as yyyy-MM-dd to
                                                // compare with CERC's text; a null local date yields
                                                // null, which counts as a change unless CERC's value
                                                // is also null.
                                                if (mutuarioTransmitido.rgDataExpedicao != mutuarioUAU.RgDataExpedicao?.ToString("yyyy-MM-dd")) { houveAlteracao = true; }
                                                if (mutuarioTransmitido.profissao != mutuarioUAU.Profissao) { houveAlteracao = true; }
                                                if (mutuarioTransmitido.estadoCivil != mutuarioUAU.EstadoCivil) { houveAlteracao = true; }
                                                if (mutuarioTransmitido.cpfConjuge != mutuarioUAU.CpfConjuge) { houveAlteracao = true; }
                                                if (houveAlteracao)
                                                {
                                                    //QUANDO HOUVER UM ALTERAÇÃO NO MUTUÁRIO TEM QUE ENVIAR TODAS AS INFORMAÇÕES DO MUTUARIO
                                                    EnvioMutuarioDto enviomutuario = new EnvioMutuarioDto();
                                                    // The operation code is set before conversion; the
                                                    // converter receives this instance and its return
                                                    // value replaces it.
                                                    enviomutuario.tipoOperacao = "A";
                                                    enviomutuario = ConverterMutuarioTransmitidoParaEnvio(enviomutuario, mutuarioUAU);
                                                    // The lock keeps both Adds together, so no other
                                                    // thread can slip between them and break the index
                                                    // alignment of the two lists.
                                                    lock (listaMutuarioAtualizar)
                                                    {
                                                        listaMutuarioAtualizar.Add(enviomutuario);
                                                        listaNumMapaConfigEmpreendimento.Add(empreendimento.IdMapaConfigEmp);
                                                    }
                                                }
                                            }
                                        }
                                    }
                                });
                            }
                        }
                    }
                }
                // Changed buyers go out in one request per development, each tagged with the
                // id of the development its buyers belong to.
                if (listaMutuarioAtualizar.Count > 0)
                {
                    // Distinct yields each development once, in order of first appearance.
                    foreach (int idMapaConfigEmp in listaNumMapaConfigEmpreendimento.Distinct().ToList())
                    {
                        EnvioEmpreendimentoCompletoDto enviomutuarioCerc = new EnvioEmpreendimentoCompletoDto();
                        // Buyers are picked by position. For example, with buyers [A, B, C] and
                        // ids [7, 9, 7], development 7 gets A and C and development 9 gets B.
                        enviomutuarioCerc.MutuarioDto = listaMutuarioAtualizar.Where((m, i) => listaNumMapaConfigEmpreendimento[i] == idMapaConfigEmp).ToList();
                        // The user recorded with the update comes from the current security
                        // context.
                        AtualizarMutuariosCerc(enviomutuarioCerc, Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, idMapaConfigEmp);
                    }
                }
                return "";
            }
        }

        /// <summary>
        /// Sends each cancelled sale not yet sent to CERC as a contract update. It returns a
        /// two-item list: the overall success as "True" or "False", then the accumulated
        /// per-contract messages.
        /// </summary>
        public List<string> TransmitirVendaDistrato()
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                // Stays true unless some send returns BadRequest; one failure makes the whole
                // result False, but the remaining sales are still sent.
                bool retorno = true;
                List<string> listaRetorno = new List<string>();
                string mensagemRetorno = "";
                // Holds the contract reference of the last successful send.
                string referenciaExterna = "";

                var vendasStatusDistrato = uow.NewService<IRegistroRecebiveisService>().ConsultarVendasDistratoNaoEnviadasParaCERC().ToList();
                if (vendasStatusDistrato.Count > 0)
                {
                    foreach (var t in vendasStatusDistrato)
                    {
                        // A row whose contract reference equals the last successful one is
                        // skipped, so repeated rows for a sent contract go out once. After a
                        // failure the reference is not updated, so the next row for that contract
                        // is tried again. Only the latest success is remembered, so a contract
                        // that reappears after another contract succeeded is sent again.
                        if (!referenciaExterna.Equals(t.RefExtContrato_rrc))
                        {
                            var idMapaConfigEmp = t.NumMapa_mce;
                            var usuario = Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU;
                            int numVenda = t.NumVendaHist_rrc;
                            // The lookup key joins company, obra and sale number, e.g. company 1,
                            // obra "OB1", sale 25 gives "1-OB1/25". The sale number passed on to
                            // the send comes from NumVendaHist_rrc instead.
                            var contratos = uow.NewService<IRegistroRecebiveisService>().ConsultarRegistroRecebiveisContrato($"{t.Empresa_rrc}-{t.Obra_rrc}/{t.NumVenda_rrc}");
                            // The domicile lookup supplies the IdPadraoCobranca passed to the
                            // send.
                            var obj = uow.NewService<IRegistroRecebiveisService>().ConsultaDomicilioObj(idMapaConfigEmp);
                            // Only the first converted contract gets the distrato data, so at
                            // least one contract must come back; an empty result throws here and
                            // is not caught in this method.
                            List<EnvioContratoVendaDto> listContratoDto = ConverterContrato(contratos, "");
                            // The chained assignment sets "AD" on both the outgoing DTO and the
                            // source row.
                            listContratoDto[0].tipoOperacao = t.TipoOperacao_rrc = "AD";
                            listContratoDto[0].dataDistrato = t.DataCancel_Vrec.ToString("yyyy-MM-dd");
                            // Math.Round with no mode rounds midpoints to even: 10.125 becomes
                            // 10.12 and 10.375 becomes 10.38.
                            listContratoDto[0].valorDevolver = Math.Round(t.ValTotDistrato_vdd, 2); // Se valor do Distrato tiver mais que duas casas, arredondar
                            listContratoDto[0].justificativa = t.Desc_cd;
                            EnvioEmpreendimentoCompletoDto contrato = new EnvioEmpreendimentoCompletoDto();
                            contrato.ContratoVendaDto = listContratoDto;
                            // The distrato is sent with an empty installment list.
                            contrato.ParcelasContratoDto = new List<List<EnvioParcelaContratoDto>>();
                            IResultValue<bool> resultado = TransmitirContratoCerc(contrato, idMapaConfigEmp, usuario, t.Empresa_rrc, obj.IdPadraoCobranca, numVenda, TipoRegistroRecebiveis.Distrato);
                            // Only BadRequest counts as failure; any other status takes the
                            // success branch.
                            if (resultado.Status == StatusReturn.BadRequest)
                            {
                                retorno = false;
                                // Blocks for successive contracts are appended with no separator
                                // between them; each block ends with the result's messages joined
                                // by newlines.
                                mensagemRetorno = mensagemRetorno + "Empreendimento: " + contrato.ContratoVendaDto[0].referenciaExternaProjeto + "\n Contrato: " + contrato.ContratoVendaDto[0].referenciaExternaContrato + "\n" + resultado.GetMessages("\n");

                            }
                            else
                            {
                                mensagemRetorno = mensagemRetorno + "Empreendimento: " + contrato.ContratoVendaDto[0].referenciaExternaProjeto + "\n Contrato: " + contrato.ContratoVendaDto[0].referenciaExternaContrato + "\n" + resultado.GetMessages("\n");
                                // The reference is recorded only on success, which drives the skip
                                // check above.
                                referenciaExterna = t.RefExtContrato_rrc;
                            }
                        }
                    }
                }
                else
                {
                    // This text appears only when nothing was pending; otherwise the message holds
                    // just the per-contract blocks.
                    mensagemRetorno = "Atualização de distrato realizada com sucesso!";
                }
                // bool.ToString gives "True" or "False".
                listaRetorno.Add(retorno.ToString());
                listaRetorno.Add(mensagemRetorno);
                return listaRetorno;

            }
        }
        /// <summary>
        /// Registers the bank domicile with CERC only when none is recorded for the company and
        /// charge pattern; when one is recorded, its id is copied into the caller's development DTO
        /// instead.
        /// </summary>
        public IResultValue<bool> TransmitirDomicilioBancarioCerc
        (
                IEnvioEmpreendimentoCompletoDto dto,
                string usuarioLogado,
                int empresa,
                int numPcb,
                TipoRegistroRecebiveis tipoRegistro = TipoRegistroRecebiveis.Controle
        )
        {
            var retorno = ResultValueEx.NewResultValue<bool>();
            try
            {
                // A null id means no domicile is recorded for this company and charge pattern.
                var idDomicilio = this.ConsultarDomicilioBancario(empresa, numPcb);
                // If the DTO has no domicile and none is recorded, neither branch runs and a fresh
                // result with no status set is returned.
                if (dto.DomicilioBancarioDto != null && idDomicilio == null)
                {
                    List<ErrosRetorno> erroCercConjunto = new List<ErrosRetorno>();
                    StringBuilder resultadoRetorno = new StringBuilder();
                    ResponseCerc<EnvioDomicilioBancarioDto> respostaCERC = this.ConsumirRota<EnvioDomicilioBancarioDto>(dto.DomicilioBancarioDto);
                    // Only the first response entry is read; a missing entry throws into the catch
                    // below.
                    var codigo = respostaCERC.response[0].retorno.codigoHttp;
                    IdentificadorRegistroRecebiveis identificador = IdentificadorRegistroRecebiveis.Nenhum;
                    // Both 200 and 201 count as success. Any other code is logged and reported as
                    // a failure.
                    if (codigo == 201 || codigo == 200)
                    {
                        // se gerou com sucesso grava id no empreendimento transmitido
                        // Grava dados enviados ao CERC e responde a função
                        if (tipoRegistro == TipoRegistroRecebiveis.Criacao) { identificador = IdentificadorRegistroRecebiveis.DomicilioCriacaoSucesso; }
                        // The log stores the JSON of the sent DTO, the raw request and the
                        // identifier, which stays Nenhum unless tipoRegistro is Criacao.
                        string envioSistemaCERC = ObterJsonEnvio(dto.DomicilioBancarioDto).ToString();
                        GravarLogRegistroRecebiveis(dto.DomicilioBancarioDto.referenciaExterna, envioSistemaCERC, respostaCERC.JsonRequisicao, "", usuarioLogado, CategoriaRegistroRecebiveis.Domicilio, StatusRegistroRecebiveis.Sucesso, tipoRegistro, identificador);
                        // Persists CERC's returned domicile content together with the HTTP code.
                        GravarDomicilioBancarioTransmitido(respostaCERC.response[0].conteudo, usuarioLogado, empresa, numPcb, codigo);
                        resultadoRetorno.AppendLine("Transmissão do domicílio bancário realizada com sucesso.").AppendLine();
                        retorno.Status = StatusReturn.OK;
                    }
                    else
                    {
                        resultadoRetorno.AppendLine("Falha na transmissão do domicílio bancário.").AppendLine();
                        // Only the errors of the first returned message are collected.
                        foreach (ErrosRetorno erro in respostaCERC.response[0].retorno.mensagens[0].erros)
                        {
                            erroCercConjunto.Add(erro);
                        }
                        //--------PARA GRAVAR O ERRO NO BANCO CASO DÊ ALGUM PROBLEMA NA TRANSMISSÃO----//
                        var erroCerc = ObterErroCerc(erroCercConjunto);
                        if (tipoRegistro == TipoRegistroRecebiveis.Criacao) { identificador = IdentificadorRegistroRecebiveis.DomicilioCriacaoFalha; }
                       
                        //-------------Falha----------------//
                        string envioSistemaCERC = ObterJsonEnvio(dto.DomicilioBancarioDto).ToString();
                        GravarLogRegistroRecebiveis(dto.DomicilioBancarioDto.referenciaExterna, envioSistemaCERC, respostaCERC.JsonRequisicao, erroCerc, usuarioLogado, CategoriaRegistroRecebiveis.Domicilio, StatusRegistroRecebiveis.Falha, tipoRegistro, identificador);
                        retorno.Status = StatusReturn.BadRequest;
                        // The caller receives the result built from the collected errors and text,
                        // not retorno.
                        return MensagemRetornoValidacao(erroCercConjunto, respostaCERC.JsonRequisicao, resultadoRetorno.ToString());
                    }
                }
                else if (idDomicilio != null)
                {
                    // The recorded id is written into the caller's DTO as text.
                    dto.EmpreendimentoDto.domicilioBancario = idDomicilio.ToString();
                }

                return retorno;
            }
            catch (Exception err)
            {
                // Any exception, including failed lookups or missing response entries, yields a
                // BadRequest result with a generic line plus the exception message.
                retorno.AddResultValid(false);
                retorno.Status = StatusReturn.BadRequest;
                retorno.AddMessage("Ocorreu um erro na transmissão.\n");
                retorno.AddMessage(err.Message);
                return retorno;
            }
        }

        /// <summary>
        /// Sends a development's units to CERC one by one, only those whose status is 001 to 004,
        /// and stops at the first failed send.
        /// </summary>
        public IResultValue<bool> TransmitirUnidadeCerc(
            IEnvioEmpreendimentoCompletoDto dto,
            int mapProjeto,
            string usuarioLogado,
            bool transmitirNovaVenda = false,
            TipoRegistroRecebiveis tipoRegistro = TipoRegistroRecebiveis.Controle
        )
        {
            var retorno = ResultValueEx.NewResultValue<bool>();
            try
            {
                // The id is used only as a null check that decides whether each unit gets the
                // development's external reference.
                string idEmpreendimento = this.ConsultarEmpreendimento(mapProjeto);
                string referenciaExternaEmpreendimento = this.ConsultarReferenciaEmpreendimento(mapProjeto);
                // Runs before any unit is sent; if it throws, the catch below returns BadRequest
                // and nothing is sent.
                this.ValidarUsuario(mapProjeto);
                // An empty unit list returns a fresh result with no status set.
                if (dto.UnidadeDto.Count > 0)
                {
                    List<ErrosRetorno> erroCercConjunto = new List<ErrosRetorno>();
                    StringBuilder resultadoRetorno = new StringBuilder();
                    foreach (EnvioUnidadeEmpreendimentoDto item in dto.UnidadeDto)
                    {
                        IdentificadorRegistroRecebiveis identificador = IdentificadorRegistroRecebiveis.Nenhum;
                        // Status "002", for example, is sent as "005" with operation "A", while
                        // "006" is skipped.
                        bool condicao = (item.statusUnidade == "001" || item.statusUnidade == "002" || item.statusUnidade == "003" || item.statusUnidade == "004");
                        transmitirNovaVenda = condicao;
                        if (condicao)
                        {
                            // The caller's items are changed in place, so the new status and
                            // operation remain visible after the call.
                            item.statusUnidade = "005";
                            item.tipoOperacao = "A";
                        }
                        else if (item.statusUnidade != "001" && item.statusUnidade != "002" && item.statusUnidade != "003" && item.statusUnidade != "004")
                        {
                            // Every status outside 001 to 004 reaches this branch, so such units
                            // get no send and no log entry.
                            transmitirNovaVenda = true;
                            continue;
                        }
                        if (idEmpreendimento != null) item.referenciaExternaProjeto = referenciaExternaEmpreendimento;
                        // One request per unit.
                        ResponseCerc<EnvioUnidadeEmpreendimentoDto> respostaCERC = this.ConsumirRota<EnvioUnidadeEmpreendimentoDto>(item);
                        var codigo = respostaCERC.response[0].retorno.codigoHttp;
                        if (codigo == 201 || codigo == 200)
                        {

                            IdentificadorRegistroRecebiveis codigoUnidade = IdentificadorRegistroRecebiveis.Nenhum;
                            if (tipoRegistro == TipoRegistroRecebiveis.Criacao) { codigoUnidade = IdentificadorRegistroRecebiveis.UnidadeCriaçãoSucesso; }
                            else if (tipoRegistro == TipoRegistroRecebiveis.Atualizacao) { codigoUnidade = IdentificadorRegistroRecebiveis.UnidadeAtualizacaoSucesso; }
                            // se gerou com sucesso, grava id para o sistema ERP
                            // Grava dados enviados ao CERC e responde a função
                            string envioSistemaCERC = ObterJsonEnvio(item).ToString();
                            // Successful units are persisted before logging; the log's project
                            // reference is taken from the response content.
                            GravarUnidadesTransmitidas(respostaCERC.response[0].conteudo, respostaCERC.JsonRequisicao, usuarioLogado);
                            GravarLogRegistroRecebiveis(respostaCERC.response[0].conteudo.referenciaExternaProjeto, envioSistemaCERC, respostaCERC.JsonRequisicao, "", usuarioLogado, CategoriaRegistroRecebiveis.Unidade, StatusRegistroRecebiveis.Sucesso, tipoRegistro, codigoUnidade);
                            resultadoRetorno.AppendLine("Transmissão da(s) unidade(s) realizada com sucesso.").AppendLine();
                            // The status is set to OK after each success, and an OK result is
                            // returned only when no unit failed.
                            retorno.Status = StatusReturn.OK;
                        }
                        else
                        {
                            // Success lines from earlier units stay in the builder, so the failure
                            // text includes them.
                            resultadoRetorno.AppendLine("Falha na transmissão da unidade.").AppendLine();
                            foreach (ErrosRetorno erro in respostaCERC.response[0].retorno.mensagens[0].erros)
                            {
                                erroCercConjunto.Add(erro);
                            }
                            //--------PARA GRAVAR O ERRO NO BANCO CASO DÊ ALGUM PROBLEMA NA TRANSMISSÃO----//
                            var erroCerc = ObterErroCerc(erroCercConjunto);
                            //---------------Criação
                            if (tipoRegistro == TipoRegistroRecebiveis.Criacao) { identificador = IdentificadorRegistroRecebiveis.UnidadeCriacaoFalha; }
                            //---------------Atualização
                            if (tipoRegistro == TipoRegistroRecebiveis.Atualizacao) { identificador = IdentificadorRegistroRecebiveis.UnidadeAtualizacaoFalha; }
                            //-------------Falha----------------//
                            string envioSistemaCERC = ObterJsonEnvio(item).ToString();
                            GravarLogRegistroRecebiveis(respostaCERC.response[0].conteudo.referenciaExternaProjeto, envioSistemaCERC, respostaCERC.JsonRequisicao, erroCerc, usuarioLogado, CategoriaRegistroRecebiveis.Unidade, StatusRegistroRecebiveis.Falha, tipoRegistro, identificador);
                            retorno.Status = StatusReturn.BadRequest;
                            // The first failure returns at once: later units are not sent, and
                            // earlier ones stay persisted.
                            return MensagemRetornoValidacao(erroCercConjunto, respostaCERC.JsonRequisicao, resultadoRetorno.ToString());
                        }
                    }
                }
                return retorno;
            }
            catch (Exception err)
            {
                // Any exception, including one from a missing response entry, ends the loop with a
                // BadRequest result carrying the exception message.
                retorno.AddResultValid(false);
                retorno.Status = StatusReturn.BadRequest;
                retorno.AddMessage("Ocorreu um erro na transmissão.\n");
                retorno.AddMessage(err.Message);
                return retorno;
            }
        }
    }
}

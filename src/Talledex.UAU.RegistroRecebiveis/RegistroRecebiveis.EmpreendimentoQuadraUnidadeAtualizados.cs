/*
 * Pushes local changes for developments already sent to the external receivables registry, working
 * at three levels: the development itself, its blocks or towers, and its units. Each public method
 * loads the same list of transmitted developments, reads the registry's current copy of each
 * level, compares it field by field with the local database record, and collects only the items
 * that differ. It then sends those items as update requests and gathers the per-request results.
 * Every method returns a two-item list: the overall success flag as "True" or "False", followed by
 * the accumulated messages. The development method also creates and logs the linked bank domicile
 * when it has not been sent yet, and skips the development if that creation fails.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Helpers.Execucao;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using Talledex.UAU.RegistroRecebiveis.Modelos;
using Talledex.UAU.RegistroRecebiveis.Modelos.DtoCerc;
using System.Text;
using Talledex.UAU.RegistroRecebiveis.Interfaces;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.RegistroRecebiveis.Enumeradores;
using Talledex.UAU.Helpers;

namespace Talledex.UAU.RegistroRecebiveis
{
    internal partial class RegistroRecebiveis : ApiBase, Interfaces.IRegistroRecebiveis
    {
        /// <summary>
        /// Works in two phases. First it compares each development against the registry's copy and
        /// builds a merged update DTO for those that differ. Then it sends the collected DTOs one
        /// by one. The returned list always has exactly two items: the flag and the messages.
        /// </summary>
        public List<string> TransmitirEmpreendimentoAtualizado()
        {
            // All database services in this method come from this unit of work, so they must be
            // used before the using block disposes it.
            using (var unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {

                string mensagensServico = "";
                // Starts true and is only ever set to false, either by a domicile failure in the
                // first phase or by an error status from a send in the second phase.
                bool resultadoGeral = true;

                List<string> listMensagensRetorno = new List<string>();

                // This is the same query used by the block and unit methods. It returns the
                // developments already transmitted that are candidates for an update.
                List<Dal.Interfaces.Dto.IRegistroRecVisEmpreenDto> dtoMapaConfigEmpreen = unitOfWork.NewService<IRegistroRecebiveisService>().ConsultarEmpreendimentosTransmitidosParaAtualizacao().ToList();
                List<EnvioEmpreendimentoDto> empreendimentoTransmitidoFormatado = new List<EnvioEmpreendimentoDto>();
                // Kept in step with the list above: both get one entry at the same point, so index
                // n here is the map id of the DTO at index n there.
                List<int> idsMapa = new List<int>();

                // With nothing to check, the method returns "True" plus a fixed message, and
                // nothing is sent to the registry.
                if (dtoMapaConfigEmpreen.Count <= 0)
                {
                    mensagensServico = "Nenhum empreendimento atualizável foi encontrado!(Empreendimento)";
                    listMensagensRetorno.Add(resultadoGeral.ToString());
                    listMensagensRetorno.Add(mensagensServico);

                    return listMensagensRetorno;
                }

                foreach (Dal.Interfaces.Dto.IRegistroRecVisEmpreenDto mapa in dtoMapaConfigEmpreen)
                {
                    IRegistroRecebiveisService serviceEmpreendimenttoFisico = unitOfWork.NewService<IRegistroRecebiveisService>();
                    EnvioEmpreendimentoDto envioEmpreendimentoTransmitido = new EnvioEmpreendimentoDto();
                    EnvioEmpreendimentoCompletoDto envioEmpreendimentoCompleto = new EnvioEmpreendimentoCompletoDto();

                    // Loads the local record whose fields are compared against the registry copy
                    // below.
                    Dal.Interfaces.Dto.IRegistroRecebiveisEmpreendimentoDto empreendimentoFisico = serviceEmpreendimenttoFisico.ConsultarRegistroRecebiveisEmpreendimento(mapa.IdMapaConfigEmp);

                    envioEmpreendimentoCompleto.EmpreendimentoDto = new EnvioEmpreendimentoDto();
                    // The query sends a DTO that only has the external project reference filled
                    // in, which identifies the development to the registry.
                    envioEmpreendimentoCompleto.EmpreendimentoDto.referenciaExternaProjeto = empreendimentoFisico.ReferenciaExternaEmpreendimento;

                    // An empty body is treated as "not in the registry" and skips the development
                    // without adding any message or changing the flag.
                    string resultConsultarEmpreendimentoCrec = GetEmpreendimentoCerc(envioEmpreendimentoCompleto, mapa.IdMapaConfigEmp).Content;

                    if (!string.IsNullOrEmpty(resultConsultarEmpreendimentoCrec))
                    {
                        RetornoCerc<EnvioEmpreendimentoDto> empreendimentoTransmitido = new RetornoCerc<EnvioEmpreendimentoDto>();

                        // The first and last characters of the body are removed so that what is
                        // left deserializes as a single object and not a wrapped collection. A
                        // body of one character would be emptied here, and the next Remove would
                        // then throw.
                        resultConsultarEmpreendimentoCrec = resultConsultarEmpreendimentoCrec.Remove(0, 1);
                        resultConsultarEmpreendimentoCrec = resultConsultarEmpreendimentoCrec.Remove(resultConsultarEmpreendimentoCrec.Length - 1, 1);

                        empreendimentoTransmitido.conteudo = JsonDeserializar<EnvioEmpreendimentoDto>(resultConsultarEmpreendimentoCrec);

                        envioEmpreendimentoTransmitido = empreendimentoTransmitido.conteudo;

                        StringBuilder erros = new StringBuilder();

                        // Finds the local bank domicile by company and billing pattern. A null
                        // reference from the lookup on the next line means this domicile has never
                        // been sent to the registry.
                        var domicilios = ConsultaDomicilioObj(mapa.IdMapaConfigEmp);
                        var refExtDomicilio = ConsultarDomicilioBancario(domicilios.IdEmpresa, domicilios.IdPadraoCobranca);

                        if (refExtDomicilio == null)
                        {
                            var domicilioEnviar = ConverterDomicilioBancario(domicilios);
                            // "C" marks a creation, which matches the Criacao type used in the
                            // logs below. Updates later in this file use "A".
                            domicilioEnviar.tipoOperacao = "C";

                            // A fresh GUID becomes the domicile's external reference for the
                            // registry.
                            domicilioEnviar.referenciaExterna = Guid.NewGuid().ToString();

                            ResponseCerc<EnvioDomicilioBancarioDto> a = ConsumirRota(domicilioEnviar);

                            // Only the first response entry is read, so the call is expected to
                            // return at least one.
                            int httpCode = a.response[0].retorno.codigoHttp;
                            // The serialized request is kept only for the log entries written
                            // below, whichever branch is taken.
                            string jsonStringReq = JsonSerializar<IRequisicaoCerc>(domicilioEnviar, false);
                            // Only 200 and 201 count as success. Any other status is logged and
                            // the development is skipped.
                            if (httpCode == 201 || httpCode == 200)
                            {

                                // The domicile is stored as transmitted before its reference is
                                // read back from the database, so the reference attached to the
                                // development comes from what was saved.
                                GravarDomicilioBancarioTransmitido(a.response[0].conteudo, ContextoSeguranca.UsuarioUAU, domicilios.IdEmpresa, domicilios.IdPadraoCobranca, httpCode);
                                GravarLogRegistroRecebiveis(mapa.ReferenciaExtEmpreendimento, jsonStringReq, a.JsonRequisicao, null, UAU.Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, Enumeradores.CategoriaRegistroRecebiveis.Domicilio, Enumeradores.StatusRegistroRecebiveis.Sucesso, Enumeradores.TipoRegistroRecebiveis.Criacao, Enumeradores.IdentificadorRegistroRecebiveis.DomicilioCriacaoSucesso);
                                refExtDomicilio = ConsultarDomicilioBancario(domicilios.IdEmpresa, domicilios.IdPadraoCobranca);

                                empreendimentoFisico.RefExtDomicilioBancario = refExtDomicilio;
                            }
                            else
                            {
                                // A 400 carries validation messages, which are collected here. Any
                                // other non-success code only records its number.
                                if (httpCode == 400)
                                {
                                    erros.AppendLine("Falha na transmissão do domicílio bancário.").AppendLine();
                                    string errors = "";
                                    // Only the error list of the first message is read. Each
                                    // description is appended to the text followed by a newline.
                                    foreach (var erro in a.response[0].retorno.mensagens[0].erros)
                                    {
                                        errors = errors + erro.descricao + "\n";
                                    }
                                    GravarLogRegistroRecebiveis(mapa.ReferenciaExtEmpreendimento, jsonStringReq, a.JsonRequisicao, errors, UAU.Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, Enumeradores.CategoriaRegistroRecebiveis.Domicilio, Enumeradores.StatusRegistroRecebiveis.Falha, Enumeradores.TipoRegistroRecebiveis.Criacao, Enumeradores.IdentificadorRegistroRecebiveis.DomicilioCriacaoFalha);
                                    // Two log entries are written, one for the failed domicile
                                    // creation and one for the development update it blocks. This
                                    // way each category shows the failure in its own log.
                                    GravarLogRegistroRecebiveis(mapa.ReferenciaExtEmpreendimento, jsonStringReq, a.JsonRequisicao, "\nO empreendimento não foi atualizado pois o domicílio bancário vinculado não havia sido transmitido e a transmissão do domicílio falhou.\n", UAU.Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, Enumeradores.CategoriaRegistroRecebiveis.Empreendimento, Enumeradores.StatusRegistroRecebiveis.Falha, Enumeradores.TipoRegistroRecebiveis.Atualizacao, Enumeradores.IdentificadorRegistroRecebiveis.EmpreendimentoAtualizacaoFalha);
                                    mensagensServico = mensagensServico + "\n O empreendimento de referência externa \"" + mapa.ReferenciaExtEmpreendimento + "\"não foi atualizado pois o domicílio bancário vinculado não havia sido transmitido e a transmissão do domicílio falhou.\n" + "Erros ao transmitir domicílio: \n" + errors;
                                    resultadoGeral = false;
                                    // Skips the development. A development whose domicile could
                                    // not be created is never compared or sent in this run.
                                    continue;
                                }
                                else
                                {
                                    string errors = "Código HTTP " + httpCode + "\n";
                                    GravarLogRegistroRecebiveis(mapa.ReferenciaExtEmpreendimento, jsonStringReq, a.JsonRequisicao, errors, UAU.Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, Enumeradores.CategoriaRegistroRecebiveis.Domicilio, Enumeradores.StatusRegistroRecebiveis.Falha, Enumeradores.TipoRegistroRecebiveis.Criacao, Enumeradores.IdentificadorRegistroRecebiveis.DomicilioCriacaoFalha);
                                    GravarLogRegistroRecebiveis(mapa.ReferenciaExtEmpreendimento, jsonStringReq, a.JsonRequisicao, "\nO empreendimento não foi atualizado pois o domicílio bancário vinculado não havia sido transmitido e a transmissão do domicílio falhou.\n", UAU.Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, Enumeradores.CategoriaRegistroRecebiveis.Empreendimento, Enumeradores.StatusRegistroRecebiveis.Falha, Enumeradores.TipoRegistroRecebiveis.Atualizacao, Enumeradores.IdentificadorRegistroRecebiveis.EmpreendimentoAtualizacaoFalha);
                                    mensagensServico = mensagensServico + "\n O empreendimento de referência externa \"" + mapa.ReferenciaExtEmpreendimento + "\"não foi atualizado pois o domicílio bancário vinculado não havia sido transmitido e a transmissão do domicílio falhou.\n" + "Erros ao transmitir domicílio: \n" + errors;
                                    resultadoGeral = false;
                                    // Same outcome as the 400 branch. The flag is cleared and the
                                    // development is skipped.
                                    continue;
                                }
                            }
                        }
                        else
                        {
                            // The domicile already exists in the registry, so its stored reference
                            // is used for the comparison of the domicilioBancario field.
                            empreendimentoFisico.RefExtDomicilioBancario = refExtDomicilio.ToString();
                        }
                        // The dictionary records which fields changed. Only its count matters
                        // afterwards. Each key is added at most once per development, because the
                        // dictionary is created anew for each one.
                        Dictionary<string, object> dic = new Dictionary<string, object>();
                        if (!empreendimentoFisico.Equals(envioEmpreendimentoTransmitido) && empreendimentoFisico != null)
                        {
                            // Each block below compares one local field with the registry field.
                            // When they differ, the local value is copied onto the registry DTO,
                            // so the DTO ends up as the registry copy with every changed field
                            // overwritten. For example, if only the phone and the postal code
                            // differ, two keys are added and only those two fields change.
                            if (empreendimentoFisico.Celular != envioEmpreendimentoTransmitido.celular)
                            {
                                dic.Add("Celular", empreendimentoFisico.Celular);
                                envioEmpreendimentoTransmitido.celular = empreendimentoFisico.Celular;
                            }

                            if (empreendimentoFisico.Cep != envioEmpreendimentoTransmitido.cep)
                            {
                                dic.Add("Cep", empreendimentoFisico.Cep);
                                envioEmpreendimentoTransmitido.cep = empreendimentoFisico.Cep;
                            }

                            if (empreendimentoFisico.Complemento != envioEmpreendimentoTransmitido.complemento)
                            {
                                dic.Add("Complemento", empreendimentoFisico.Complemento);
                                envioEmpreendimentoTransmitido.complemento = empreendimentoFisico.Complemento;
                            }

                            if (empreendimentoFisico.Descricao != envioEmpreendimentoTransmitido.descricao)
                            {
                                dic.Add("Descricao", empreendimentoFisico.Descricao);
                                envioEmpreendimentoTransmitido.descricao = empreendimentoFisico.Descricao;
                            }

                            if (empreendimentoFisico.Email != envioEmpreendimentoTransmitido.email)
                            {
                                dic.Add("Email", empreendimentoFisico.Email);
                                envioEmpreendimentoTransmitido.email = empreendimentoFisico.Email;
                            }

                            if (empreendimentoFisico.LinkGoogleMaps != envioEmpreendimentoTransmitido.linkGoogleMaps)
                            {
                                dic.Add("LinkGoogleMaps", empreendimentoFisico.LinkGoogleMaps);
                                envioEmpreendimentoTransmitido.linkGoogleMaps = empreendimentoFisico.LinkGoogleMaps;
                            }

                            if (empreendimentoFisico.Logradouro != envioEmpreendimentoTransmitido.logradouro)
                            {
                                dic.Add("Logradouro", empreendimentoFisico.Logradouro);
                                envioEmpreendimentoTransmitido.logradouro = empreendimentoFisico.Logradouro;
                            }

                            if (empreendimentoFisico.NomeComercial != envioEmpreendimentoTransmitido.nomeComercial)
                            {
                                dic.Add("NomeComercial", empreendimentoFisico.NomeComercial);
                                envioEmpreendimentoTransmitido.nomeComercial = empreendimentoFisico.NomeComercial;
                            }

                            if (empreendimentoFisico.Numero != envioEmpreendimentoTransmitido.numero)
                            {
                                dic.Add("Numero", empreendimentoFisico.Numero);
                                envioEmpreendimentoTransmitido.numero = empreendimentoFisico.Numero;
                            }

                            if (empreendimentoFisico.RazaoSocial != envioEmpreendimentoTransmitido.razaoSocial)
                            {
                                dic.Add("RazaoSocial", empreendimentoFisico.RazaoSocial);
                                envioEmpreendimentoTransmitido.razaoSocial = empreendimentoFisico.RazaoSocial;
                            }

                            // For this field the registry holds the domicile's external reference,
                            // so a domicile that was just created always counts as a change here.
                            if (empreendimentoFisico.RefExtDomicilioBancario != envioEmpreendimentoTransmitido.domicilioBancario)
                            {
                                dic.Add("RefExtDomicilioBancario", empreendimentoFisico.RefExtDomicilioBancario);
                                envioEmpreendimentoTransmitido.domicilioBancario = empreendimentoFisico.RefExtDomicilioBancario;
                            }

                            if (empreendimentoFisico.UrlSiteEmpreendimento != envioEmpreendimentoTransmitido.urlSiteEmpreendimento)
                            {
                                dic.Add("UrlSiteEmpreendimento", empreendimentoFisico.UrlSiteEmpreendimento);
                                envioEmpreendimentoTransmitido.urlSiteEmpreendimento = empreendimentoFisico.UrlSiteEmpreendimento;
                            }

                            // The local responsible person's name maps onto the registry's contact
                            // name field.
                            if (empreendimentoFisico.NomeResponsavel != envioEmpreendimentoTransmitido.nomeContato)
                            {
                                dic.Add("NomeResponsavel", empreendimentoFisico.NomeResponsavel);
                                envioEmpreendimentoTransmitido.nomeContato = empreendimentoFisico.NomeResponsavel;
                            }

                            // Developments with no differing field are not sent at all.
                            if (dic.Count > 0)
                            {
                                envioEmpreendimentoTransmitido.tipoOperacao = "A";

                                // The merged DTO is passed through the conversion together with
                                // the local record before it is queued for sending.
                                envioEmpreendimentoTransmitido = ConverterEmpreendimentoTransmitidoParaEnvio(envioEmpreendimentoTransmitido, empreendimentoFisico);
                                empreendimentoTransmitidoFormatado.Add(envioEmpreendimentoTransmitido);
                                idsMapa.Add(mapa.IdMapaConfigEmp);
                                dic.Clear();
                            }
                        }
                    }
                }

                // If no development changed, the else branch still adds the "none found" text
                // after any domicile failure messages. In that case the flag may already be false.
                if (empreendimentoTransmitidoFormatado.Count > 0)
                {

                    int contador = 0;
                    foreach (var emp in empreendimentoTransmitidoFormatado)
                    {
                        EnvioEmpreendimentoCompletoDto envioEmpreendimentoCompleto = new EnvioEmpreendimentoCompletoDto();
                        envioEmpreendimentoCompleto.EmpreendimentoDto = emp;
                        // Uses the running counter to find the map id queued with this DTO, which
                        // relies on the two lists being filled together.
                        var resultadoPorRequest = AtualizarEmpreendimentoCerc(envioEmpreendimentoCompleto, ContextoSeguranca.UsuarioUAU, idsMapa[contador]);
                        // One error is enough to make the overall result false. Later successes
                        // never set it back to true.
                        if (resultadoPorRequest.Status == Helpers.Execucao.StatusReturn.Error && resultadoGeral == true)
                            resultadoGeral = false;

                        contador++;
                        // Each result's messages are joined with newlines and appended in send
                        // order.
                        mensagensServico += resultadoPorRequest.GetMessages("\n");
                    }

                    listMensagensRetorno.Add(resultadoGeral.ToString());
                    listMensagensRetorno.Add(mensagensServico);

                    return listMensagensRetorno;

                }
                else
                {
                    mensagensServico = mensagensServico + "Nenhum empreendimento atualizável foi encontrado!(Empreendimento)";
                    listMensagensRetorno.Add(resultadoGeral.ToString());
                    listMensagensRetorno.Add(mensagensServico);
                    return listMensagensRetorno;
                }

            }

        }

        /// <summary>
        /// Follows the same two-phase pattern as the development method, but works on blocks and
        /// towers and groups the sends by development. The flag can only turn false in the sending
        /// phase, so any early return reports "True".
        /// </summary>
        public List<string> TransmitirQuadraTorreAtualizado()
        {
            using (var unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {

                List<Dal.Interfaces.Dto.IRegistroRecVisEmpreenDto> dtoMapaConfigEmpreen = unitOfWork.NewService<IRegistroRecebiveisService>().ConsultarEmpreendimentosTransmitidosParaAtualizacao().ToList();
                List<EnvioQuadraTorreDto> quadraTorreEnvio = new List<EnvioQuadraTorreDto>();
                List<int> idsMapa = new List<int>();
                string mensagensServico = "";
                bool resultadoGeral = true;
                // Two-item return list: the flag as text, then the messages.
                List<string> results = new List<string>();

                if (dtoMapaConfigEmpreen.Count <= 0)
                {
                    mensagensServico = "Nenhum empreendimento atualizável foi encontrado!(Quadra/Torre)";
                    results.Add(resultadoGeral.ToString());
                    results.Add(mensagensServico);
                    return results;
                }


                foreach (Dal.Interfaces.Dto.IRegistroRecVisEmpreenDto mapa in dtoMapaConfigEmpreen)
                {

                    // Local blocks and towers of this development. They are matched to the
                    // registry entries by identifier below.
                    List<Dal.Interfaces.Dto.IQuadraTorreDto> listQuadras = unitOfWork.NewService<IRegistroRecebiveisService>().ConsultarQuadraTorreDto(mapa.IdMapaConfigEmp).ToList();
                    List<EnvioQuadraTorreDto> QuadraTorresTransmitido = new List<EnvioQuadraTorreDto>();

                    EnvioEmpreendimentoCompletoDto envioEmpreendimentoCompleto = new EnvioEmpreendimentoCompletoDto();
                    RetornoCerc<List<EnvioQuadraTorreDto>> quadraTorreTransmitida = new RetornoCerc<List<EnvioQuadraTorreDto>>();
                    // A single dictionary is shared by all blocks of this development. It is
                    // cleared after each changed block, so the next block can add the same keys
                    // again without Add throwing on a duplicate.
                    Dictionary<string, object> dic = new Dictionary<string, object>();

                    envioEmpreendimentoCompleto.QuadraTorreDto = new List<EnvioQuadraTorreDto>();
                    // The registry query takes a list holding one placeholder item that carries
                    // only the project reference.
                    envioEmpreendimentoCompleto.QuadraTorreDto.Add(new EnvioQuadraTorreDto());
                    envioEmpreendimentoCompleto.QuadraTorreDto[0].referenciaExternaProjeto = mapa.ReferenciaExtEmpreendimento;

                    string resultadoConsultaQuadra = GetQuadraTorreCerc(envioEmpreendimentoCompleto, mapa.IdMapaConfigEmp).Content;

                    if (!string.IsNullOrEmpty(resultadoConsultaQuadra))
                    {
                        // Unlike the development response, this body is deserialized as a list
                        // with no characters stripped.
                        quadraTorreTransmitida.conteudo = JsonDeserializar<List<EnvioQuadraTorreDto>>(resultadoConsultaQuadra);

                        // The loop runs over the registry's entries. A local block missing from
                        // the registry is never visited, so it is never sent from here.
                        foreach (var quadraTorreTransmitido in quadraTorreTransmitida.conteudo)
                        {
                            // Takes the first local block with the same identifier. Registry
                            // entries with no local match are ignored.
                            var resultadoQuadra = listQuadras.Where(x => x.Identificador == quadraTorreTransmitido.identificadorQuadraTorre).FirstOrDefault();

                            if (resultadoQuadra != null)
                            {
                                if (!quadraTorreTransmitido.Equals(resultadoQuadra) && quadraTorreTransmitido != null)
                                {
                                    // Local dates are formatted as year-month-day text before
                                    // comparing, so a registry value in any other text form counts
                                    // as a change.
                                    if (quadraTorreTransmitido.dataHabiteSePrevista != resultadoQuadra.DtHabitesePrevista.ToString("yyyy-MM-dd"))
                                    {
                                        // The keys store the registry's values. Only the number of
                                        // keys is used, to decide whether an update is needed.
                                        dic.Add("dataHabiteSePrevista", quadraTorreTransmitido.dataHabiteSePrevista);
                                    }

                                    if (quadraTorreTransmitido.dataHabiteSePrevistaPrazo != resultadoQuadra.DtHabitesePrevistaPrazo.ToString("yyyy-MM-dd"))
                                    {
                                        dic.Add("dataHabiteSePrevistaPrazo", quadraTorreTransmitido.dataHabiteSePrevistaPrazo);
                                    }

                                    // The registry returns the percentage as a dot-decimal string,
                                    // so it is parsed with the invariant culture. Both sides are
                                    // then rounded to two places, so "12.345" and a local 12.34
                                    // compare as 12.35 against 12.34 and count as a change.
                                    if ((Convert.ToDecimal(quadraTorreTransmitido.evolucaoObraTotal, System.Globalization.CultureInfo.InvariantCulture)).ToString("0.00") != resultadoQuadra.PercentEvolucaoObra.ToString("0.00"))
                                    {
                                        dic.Add("evolucaoObraTotal", quadraTorreTransmitido.evolucaoObraTotal);
                                    }

                                    // Compares the detailed progress values as they are, with no
                                    // rounding or parsing, unlike the total progress above.
                                    if (quadraTorreTransmitido.evolucaoObraDetalhada != resultadoQuadra.EvolucaoObraDetalhada)
                                    {
                                        dic.Add("evolucaoObraDetalhada", quadraTorreTransmitido.evolucaoObraDetalhada);
                                    }

                                    if (quadraTorreTransmitido.dataBaseEvolucaoObra != resultadoQuadra.DtEvolucaoObra.ToString("yyyy-MM-dd"))
                                    {
                                        dic.Add("dataBaseEvolucaoObra", quadraTorreTransmitido.dataBaseEvolucaoObra);
                                    }
                                    if (dic.Count > 0)
                                    {
                                        // This copies the reference, not the object, so setting
                                        // the operation type changes the deserialized registry
                                        // entry itself. That entry is then merged with the local
                                        // block by the conversion.
                                        EnvioQuadraTorreDto envioTransmitido = quadraTorreTransmitido;
                                        envioTransmitido.tipoOperacao = "A";

                                        // Sets the local block's external reference to the
                                        // development's reference before conversion, so the update
                                        // carries the parent project reference.
                                        resultadoQuadra.ReferenciaExterna = mapa.ReferenciaExtEmpreendimento;
                                        envioTransmitido = ConverterQuadraTorreTransmitidoParaEnvio(envioTransmitido, resultadoQuadra);

                                        quadraTorreEnvio.Add(envioTransmitido);
                                        // Appended together with the block, so the index-based
                                        // filter below can find each block's development.
                                        idsMapa.Add(mapa.IdMapaConfigEmp);
                                        dic.Clear();
                                    }
                                }
                            }

                        }

                    }

                }

                if (quadraTorreEnvio.Count > 0)
                {
                    // Changed blocks and towers go out in one request per development, each with
                    // the map id of the development they belong to.
                    foreach (int idMapa in idsMapa.Distinct().ToList())
                    {
                        EnvioEmpreendimentoCompletoDto envioEmpreendimentoCompletoAtualizaQuadraTorre = new EnvioEmpreendimentoCompletoDto();
                        // Picks the blocks whose parallel map id equals the current one. For
                        // example, if the ids are 7, 7 and 9, the first request carries blocks 0
                        // and 1 under map 7, and the second carries block 2 under map 9.
                        envioEmpreendimentoCompletoAtualizaQuadraTorre.QuadraTorreDto = quadraTorreEnvio.Where((q, i) => idsMapa[i] == idMapa).ToList();
                        var resultadoQuadraTorreAtualizado = AtualizarQuadrasTorresCerc(envioEmpreendimentoCompletoAtualizaQuadraTorre, ContextoSeguranca.UsuarioUAU, idMapa);

                        // As in the development method, one error makes the final flag false for
                        // good.
                        if (resultadoQuadraTorreAtualizado.Status == StatusReturn.Error && resultadoGeral == true)
                            resultadoGeral = false;

                        mensagensServico += resultadoQuadraTorreAtualizado.GetMessages("\n");
                    }
                }
                else
                {
                    // Reached when no block differed. The message is assigned rather than
                    // appended, which is harmless because nothing was added to the message text in
                    // the first phase.
                    mensagensServico = "Nenhum empreendimento atualizável foi encontrado!(Quadra/Torre)";
                    results.Add(resultadoGeral.ToString());
                    results.Add(mensagensServico);
                    return results;
                }

                results.Add(resultadoGeral.ToString());
                results.Add(mensagensServico);
                return results;
            }


        }

        /// <summary>
        /// Follows the same pattern as the block method, for the units of each transmitted
        /// development. Unmatched registry units are ignored, and the flag can only become false
        /// while sending.
        /// </summary>
        public List<string> TransmitirUnidadeAtualizado()
        {
            using (var unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {

                List<Dal.Interfaces.Dto.IRegistroRecVisEmpreenDto> dtoMapaConfigEmpreen = unitOfWork.NewService<IRegistroRecebiveisService>().ConsultarEmpreendimentosTransmitidosParaAtualizacao().ToList();
                List<EnvioUnidadeEmpreendimentoDto> unidadeEnvio = new List<EnvioUnidadeEmpreendimentoDto>();
                List<int> idsMapa = new List<int>();
                string mensagensServico = "";
                bool resultadoGeral = true;
                List<string> results = new List<string>();

                if (dtoMapaConfigEmpreen.Count <= 0)
                {
                    mensagensServico = "Nenhum empreendimento atualizável foi encontrado!(Unidade)";
                    results.Add(resultadoGeral.ToString());
                    results.Add(mensagensServico);
                    return results;
                }

                foreach (Dal.Interfaces.Dto.IRegistroRecVisEmpreenDto mapa in dtoMapaConfigEmpreen)
                {

                    // Local units of this development, matched to the registry entries by unit
                    // identifier below.
                    List<Dal.Interfaces.Dto.IUnidadeDto> listUnidades = unitOfWork.NewService<IRegistroRecebiveisService>().ConsultarUnidades(mapa.IdMapaConfigEmp).ToList();
                    List<GetUnidadeEmpreendimentoDto> UnidadesTransmitidas = new List<GetUnidadeEmpreendimentoDto>();

                    EnvioEmpreendimentoCompletoDto envioEmpreendimentoCompleto = new EnvioEmpreendimentoCompletoDto();
                    RetornoCerc<List<GetUnidadeEmpreendimentoDto>> UnidadeTransmitida = new RetornoCerc<List<GetUnidadeEmpreendimentoDto>>();
                    // Like the block method, this dictionary is shared by all units of one
                    // development and cleared after each changed unit.
                    Dictionary<string, object> dic = new Dictionary<string, object>();

                    envioEmpreendimentoCompleto.UnidadeDto = new List<EnvioUnidadeEmpreendimentoDto>();
                    envioEmpreendimentoCompleto.UnidadeDto.Add(new EnvioUnidadeEmpreendimentoDto());
                    // The query is keyed by a single placeholder unit carrying only the project
                    // reference.
                    envioEmpreendimentoCompleto.UnidadeDto[0].referenciaExternaProjeto = mapa.ReferenciaExtEmpreendimento;

                    string resultadoConsultaUnidade = GetUnidadeCerc(envioEmpreendimentoCompleto, mapa.IdMapaConfigEmp).Content;

                    if (!string.IsNullOrEmpty(resultadoConsultaUnidade))
                    {
                        // This body is also read as a list without stripping characters, and it
                        // uses the registry's own unit query type.
                        UnidadeTransmitida.conteudo = JsonDeserializar<List<GetUnidadeEmpreendimentoDto>>(resultadoConsultaUnidade);

                        foreach (var unidadeTransmitida in UnidadeTransmitida.conteudo)
                        {
                            // Takes the first local unit with the same identifier. A registry unit
                            // without a local match is skipped.
                            var resultadoUnidade = listUnidades.Where(x => x.IdentificadorUnidade == unidadeTransmitida.identificadorUnidade).FirstOrDefault();

                            if (resultadoUnidade != null)
                            {
                                if (!unidadeTransmitida.Equals(resultadoUnidade) && unidadeTransmitida != null)
                                {
                                    // Both areas are rounded to two decimal places as text before
                                    // comparing, so small differences vanish. For example, a
                                    // registry 55.004 and a local 55.00 both give "55.00", so no
                                    // change is recorded.
                                    if (unidadeTransmitida.metragemTotal.ToString("0.00") != resultadoUnidade.MetragemTotal.ToString("0.00"))
                                    {
                                        dic.Add("metragemTotal", unidadeTransmitida.metragemTotal);
                                    }

                                    if (unidadeTransmitida.metragemUtil.ToString("0.00") != resultadoUnidade.MetragemUtil.ToString("0.00"))
                                    {
                                        dic.Add("metragemUtil", unidadeTransmitida.metragemUtil);
                                    }

                                    if (unidadeTransmitida.quantidadeDormitorios != resultadoUnidade.QuantidadeDormitorios)
                                    {
                                        dic.Add("quantidadeDormitorios", unidadeTransmitida.quantidadeDormitorios);
                                    }

                                    // The registry sends the private garage count as text. It is
                                    // parsed with int.Parse, which throws on a null or non-numeric
                                    // value and ends the whole method.
                                    if (int.Parse(unidadeTransmitida.quantidadeGaragensPrivativas) != resultadoUnidade.QuantidadeGaragensPrivativas)
                                    {
                                        dic.Add("quantidadeGaragensPrivativas", unidadeTransmitida.quantidadeGaragensPrivativas);
                                    }

                                    // The price per square metre is compared directly, with no
                                    // rounding. Unlike the areas, any difference counts as a
                                    // change.
                                    if (unidadeTransmitida.precoM2 != resultadoUnidade.PrecoM2)
                                    {
                                        dic.Add("precoM2", unidadeTransmitida.precoM2);
                                    }

                                    // The table date is compared as year-month-day text, the same
                                    // way as the block dates.
                                    if (unidadeTransmitida.dataTabela != resultadoUnidade.DataTabela.ToString("yyyy-MM-dd"))
                                    {
                                        dic.Add("dataTabela", unidadeTransmitida.dataTabela);
                                    }

                                    if (unidadeTransmitida.classificacaoDirecionamentoUnidade != resultadoUnidade.ClassificacaoDirecionamentoUnidade)
                                    {
                                        dic.Add("classificacaoDirecionamentoUnidade", unidadeTransmitida.classificacaoDirecionamentoUnidade);
                                    }

                                    if (dic.Count > 0)
                                    {
                                        // Unlike blocks, the update is built from a new DTO. The
                                        // registry's unit is used only to detect that something
                                        // changed, and all sent values come from the local unit
                                        // through the conversion.
                                        EnvioUnidadeEmpreendimentoDto envioTransmitido = new EnvioUnidadeEmpreendimentoDto();
                                        envioTransmitido.tipoOperacao = "A";

                                        // The local unit gets the development's external reference
                                        // so the converted update names its parent project.
                                        resultadoUnidade.ReferenciaExternaProjeto = mapa.ReferenciaExtEmpreendimento;
                                        envioTransmitido = ConverterUnidadeTransmitidaParaEnvio(envioTransmitido, resultadoUnidade);

                                        unidadeEnvio.Add(envioTransmitido);
                                        // Kept in step with the units list so the grouped send
                                        // below can filter by index.
                                        idsMapa.Add(mapa.IdMapaConfigEmp);
                                        dic.Clear();
                                    }
                                }
                            }

                        }

                    }

                }

                if (unidadeEnvio.Count > 0)
                {
                    // As with blocks, changed units go out in one request per development, each
                    // with its own map id.
                    foreach (int idMapa in idsMapa.Distinct().ToList())
                    {
                        EnvioEmpreendimentoCompletoDto envioEmpreendimentoCompletoAtualizaUnidades = new EnvioEmpreendimentoCompletoDto();
                        // Picks the units whose parallel map id equals the current one, giving one
                        // request per development that has changed units.
                        envioEmpreendimentoCompletoAtualizaUnidades.UnidadeDto = unidadeEnvio.Where((u, i) => idsMapa[i] == idMapa).ToList();
                        var resultadoUnidadeAtualizado = AtualizarUnidadesCerc(envioEmpreendimentoCompletoAtualizaUnidades, ContextoSeguranca.UsuarioUAU, idMapa);

                        // A single error status makes the returned flag "False", regardless of
                        // later results.
                        if (resultadoUnidadeAtualizado.Status == StatusReturn.Error && resultadoGeral == true)
                            resultadoGeral = false;

                        mensagensServico += resultadoUnidadeAtualizado.GetMessages("\n");
                    }
                }
                else
                {
                    // Reached when no unit differed. The result is "True" with the fixed message,
                    // and no request was sent.
                    mensagensServico = "Nenhum empreendimento atualizável foi encontrado!(Unidade)";
                    results.Add(resultadoGeral.ToString());
                    results.Add(mensagensServico);
                    return results;
                }

                // The flag text comes first and the joined messages second, the same shape as
                // every other return in this file.
                results.Add(resultadoGeral.ToString());
                results.Add(mensagensServico);
                return results;
            }
        }
    }
}

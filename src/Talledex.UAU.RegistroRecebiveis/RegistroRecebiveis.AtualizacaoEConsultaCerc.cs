/*
 * Sends a real-estate project's data to the CERC receivables registry and reads it back, as part
 * of the RegistroRecebiveis class. Each update method calls ValidarUsuario and posts DTOs through
 * ConsumirRota. It counts HTTP 200 or 201 in the first response entry as success, then writes a
 * RegistroRecebiveisLog row and, for projects, towers and units, records what was sent. The Get
 * methods return the raw string from the consult routes. TransmitirDadosCercUpdate resends only
 * the sections named in a divergence dictionary and gathers every error before building one reply,
 * while InativarQuadraTorre loads credentials, picks hosts and obtains a token itself before
 * inactivating towers and deleting their local records.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Text;
using Talledex.UAU.Api.Client.Core.Servicos.Entity;
using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Execucao;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using Talledex.UAU.Helpers.Utilitarios;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.RegistroRecebiveis.Enumeradores;
using Talledex.UAU.RegistroRecebiveis.Interfaces;
using Talledex.UAU.RegistroRecebiveis.Modelos;
using Newtonsoft.Json;
namespace Talledex.UAU.RegistroRecebiveis
{
    internal partial class RegistroRecebiveis : ApiBase, IRegistroRecebiveis
    {
        #region PUBLIC

        /// <summary>
        /// Sends the project's general data once. The returned value is true in both the success
        /// and the failure branch, so callers tell failure apart by Status, which only the failure
        /// branch and the exception handler set to ErroInterno.
        /// </summary>
        public IResultValue<bool> AtualizarEmpreendimentoCerc(Interfaces.InterfaceCerc.IEnvioEmpreendimentoCompletoDto dto, string usuarioLogado, int mapProjeto)
        {
            IResultCreate<bool> result = ResultValueEx.NewResultValue<bool>();

            try
            {
                // Runs before any request; an exception thrown here goes to the catch below, so
                // nothing is sent or logged.
                ValidarUsuario(mapProjeto);

                var response = ConsumirRota<EnvioEmpreendimentoDto>(dto.EmpreendimentoDto);
                // Only the first entry of the response list is read: its code picks the branch,
                // and the same entry supplies either the content to record or the error list.
                var codigoHttp = response.response[0].retorno.codigoHttp;
                // The sent values are serialized for the log row, which also stores
                // response.JsonRequisicao as a separate argument.
                string valoresEnviados = JsonSerializar<IRequisicaoCerc>(dto.EmpreendimentoDto);
                // Only 201 and 200 count as success; any other code, including other 2xx codes,
                // goes to the failure branch.
                if (codigoHttp == (int)HttpStatusCode.Created || codigoHttp == (int)HttpStatusCode.OK)
                {
                    GravarLogRegistroRecebiveis(
                        dto.EmpreendimentoDto.referenciaExternaProjeto,
                         valoresEnviados,
                        response.JsonRequisicao,
                         null,
                        ContextoSeguranca.UsuarioUAU,
                        CategoriaRegistroRecebiveis.Empreendimento ,
                        StatusRegistroRecebiveis.Sucesso,
                        TipoRegistroRecebiveis.Atualizacao,
                        IdentificadorRegistroRecebiveis.EmpreendimentoAtualizacaoSucesso);
                    // The transmitted project is recorded only after the success log row is
                    // written; if this call throws, the catch returns false and ErroInterno even
                    // though the log already holds a success row.
                    GravarEmpreendimentoTransmitido(response.response[0].conteudo, response.JsonRequisicao, usuarioLogado);
                    result.AddMessage("A transmissão da atualização do projeto de referência externa " +
                                               "\"" + dto.EmpreendimentoDto.referenciaExternaProjeto + "\"" +
                                               " foi realizada e o log foi registrado na tabela RegistroRecebiveisLog. " +
                                               "\n", StatusPendencia.Informacao);


                }
                else
                {
                    string mensagensErro = "";
                    // Only the first message's error list is read, and each description is
                    // followed by a newline. For example, errors "A" and "B" give "A\nB\n", which
                    // is stored in the log and appended to the user message.
                    foreach (var erro in response.response[0].retorno.mensagens[0].erros)
                    {
                        mensagensErro += erro.descricao + "\n";
                    }
                    GravarLogRegistroRecebiveis(
                        dto.EmpreendimentoDto.referenciaExternaProjeto,
                          valoresEnviados,
                        response.JsonRequisicao,
                        mensagensErro,
                        ContextoSeguranca.UsuarioUAU,
                        CategoriaRegistroRecebiveis.Empreendimento,
                        StatusRegistroRecebiveis.Falha,
                        TipoRegistroRecebiveis.Atualizacao,
                        IdentificadorRegistroRecebiveis.EmpreendimentoAtualizacaoFalha);
                    result.AddMessage("Houve um erro na transmissão do projeto de referência externa  " +
                                               "\"" + dto.EmpreendimentoDto.referenciaExternaProjeto + "\"" +
                                               " e o log foi registrado na tabela RegistroRecebiveisLog. " +
                                               "\n" +
                                               " Erros:\n" + mensagensErro, StatusPendencia.Informacao);
                    result.Status = StatusReturn.ErroInterno;
                }

                // Reached after either branch, so a rejected request still yields true here.
                result.AddResultValid(true);


                return result;
            }
            catch (Exception ex)
            {

                // Exceptions from validation, the request, indexing into the response or the log
                // writes all end here, with value false and the exception text added as a message.
                result.AddResultValid(false);
                result.Status = StatusReturn.ErroInterno;
                result.AddMessage(ex.Message, StatusPendencia.Informacao);
                return result;

            }
        }
        /// <summary>
        /// Sends each tower of the DTO in list order, adding one message per tower. A failure on
        /// one tower does not stop the loop, and once any tower fails Status stays ErroInterno,
        /// because the success branch never resets it.
        /// </summary>
        public IResultValue<bool> AtualizarQuadrasTorresCerc(Interfaces.InterfaceCerc.IEnvioEmpreendimentoCompletoDto dto, string usuarioLogado, int mapProjeto)
        {
            IResultCreate<bool> result = ResultValueEx.NewResultValue<bool>();

            try
            {
                ValidarUsuario(mapProjeto);

                // An empty tower list sends nothing and returns true with no messages and Status
                // left as created.
                foreach (var quadraTorre in dto.QuadraTorreDto)
                {
                    var response = ConsumirRota<EnvioQuadraTorreDto>(quadraTorre);
                    var codigoHttp = response.response[0].retorno.codigoHttp;
                    string valoresEnviados = JsonSerializar<IRequisicaoCerc>(quadraTorre); 
                    if (codigoHttp == (int)HttpStatusCode.Created || codigoHttp == (int)HttpStatusCode.OK)
                    {
                        GravarLogRegistroRecebiveis(
                            quadraTorre.referenciaExternaProjeto,
                            valoresEnviados,
                            response.JsonRequisicao,
                            null,
                            ContextoSeguranca.UsuarioUAU,
                            CategoriaRegistroRecebiveis.QuadraTorre ,
                            StatusRegistroRecebiveis.Sucesso,
                            TipoRegistroRecebiveis.Atualizacao,
                            IdentificadorRegistroRecebiveis.QuadraTorreAtualizacaoSucesso);
                        GravarQuadraTorreTransmitidos(response.response[0].conteudo, response.JsonRequisicao, usuarioLogado);
                        result.AddMessage("A transmissão da atualização da Quadra/Torre de identificador " +
                                                   "\"" + quadraTorre.identificadorQuadraTorre + "\"" +
                                                   " foi realizada e o log foi registrado na tabela RegistroRecebiveisLog. " +
                                                   "\n", StatusPendencia.Informacao);
                    }
                    else
                    {
                        string mensagensErro = "";
                        foreach (var erro in response.response[0].retorno.mensagens[0].erros)
                        {
                            mensagensErro += erro.descricao + "\n";
                        }
                        GravarLogRegistroRecebiveis(
                            quadraTorre.referenciaExternaProjeto,
                            valoresEnviados,
                            response.JsonRequisicao,
                            mensagensErro,
                            ContextoSeguranca.UsuarioUAU,
                             CategoriaRegistroRecebiveis.QuadraTorre,
                            StatusRegistroRecebiveis.Falha,
                             TipoRegistroRecebiveis.Atualizacao,
                            IdentificadorRegistroRecebiveis.QuadraTorreAtualizacaoFalha);
                        result.AddMessage("Houve um erro na transmissão da atualização da Quadra/Torre de identificador " +
                                                   "\"" + quadraTorre.identificadorQuadraTorre + "\"" +
                                                   " e o log foi registrado na tabela RegistroRecebiveisLog. " +
                                                   "\n" +
                                                   " Erros:\n" + mensagensErro, StatusPendencia.Informacao);
                        result.Status = StatusReturn.ErroInterno;
                    }
                }

                // Example: three towers where the second is rejected give three messages, Status
                // ErroInterno and value true.
                result.AddResultValid(true);


                return result;
            }
            catch (Exception ex)
            {
                result.AddResultValid(false);
                result.Status = StatusReturn.ErroInterno;
                result.AddMessage(ex.Message, StatusPendencia.Informacao);
                return result;

            }
        }

        /// <summary>
        /// Applies the same per-item pattern as the tower method to units, with
        /// GravarUnidadesTransmitidas recording each accepted unit.
        /// </summary>
        public IResultValue<bool> AtualizarUnidadesCerc(Interfaces.InterfaceCerc.IEnvioEmpreendimentoCompletoDto dto, string usuarioLogado, int mapProjeto)
        {
            IResultCreate<bool> result = ResultValueEx.NewResultValue<bool>();

            try
            {
                ValidarUsuario(mapProjeto);

                // If an exception occurs midway, units already sent stay sent and logged. The
                // catch returns the messages added so far plus the exception text, with value
                // false.
                foreach (var unidade in dto.UnidadeDto)
                {
                    var response = ConsumirRota<EnvioUnidadeEmpreendimentoDto>(unidade);
                    var codigoHttp = response.response[0].retorno.codigoHttp;
                    string valoresEnviados = JsonSerializar<IRequisicaoCerc>(unidade);
                    if (codigoHttp == (int)HttpStatusCode.Created || codigoHttp == (int)HttpStatusCode.OK)
                    {
                        GravarLogRegistroRecebiveis(
                            unidade.referenciaExternaProjeto,
                            valoresEnviados,
                            response.JsonRequisicao,
                            null,
                            ContextoSeguranca.UsuarioUAU,
                            CategoriaRegistroRecebiveis.Unidade ,
                            StatusRegistroRecebiveis.Sucesso,
                            TipoRegistroRecebiveis.Atualizacao,
                            IdentificadorRegistroRecebiveis.UnidadeAtualizacaoSucesso);
                        GravarUnidadesTransmitidas(response.response[0].conteudo, response.JsonRequisicao, usuarioLogado);
                        result.AddMessage("A transmissão da atualização da Unidade de identificador " +
                                                  "\"" + unidade.identificadorUnidade + "\"" +
                                                  " foi realizada e o log foi registrado na tabela RegistroRecebiveisLog. " +
                                                  "\n", StatusPendencia.Informacao);
                    }
                    else
                    {
                        string mensagensErro = "";
                        foreach (var erro in response.response[0].retorno.mensagens[0].erros)
                        {
                            mensagensErro += erro.descricao + "\n";
                        }
                        GravarLogRegistroRecebiveis(
                            unidade.referenciaExternaProjeto,
                              valoresEnviados,
                            response.JsonRequisicao,
                            mensagensErro,
                            ContextoSeguranca.UsuarioUAU,
                            CategoriaRegistroRecebiveis.Unidade,
                            StatusRegistroRecebiveis.Falha,
                            TipoRegistroRecebiveis.Atualizacao,
                            IdentificadorRegistroRecebiveis.UnidadeAtualizacaoFalha);
                        result.AddMessage("Houve um erro na transmissão da atualização da Unidade de identificador " +
                                                  "\"" + unidade.identificadorUnidade + "\"" +
                                                  " e o log foi registrado na tabela RegistroRecebiveisLog. " +
                                                  "\n" +
                                                  " Erros:\n" + mensagensErro, StatusPendencia.Informacao);
                        result.Status = StatusReturn.ErroInterno;
                    }
                }

                result.AddResultValid(true);
                return result;
            }
            catch (Exception ex)
            {

                result.AddResultValid(false);
                result.Status = StatusReturn.ErroInterno;
                result.AddMessage(ex.Message, StatusPendencia.Informacao);
                return result;

            }
        }

        /// <summary>
        /// Unlike the other update methods, borrower updates record no transmitted data and add no
        /// message per item, so each borrower's outcome shows only in the log rows.
        /// </summary>
        public IResultValue<bool> AtualizarMutuariosCerc(Interfaces.InterfaceCerc.IEnvioEmpreendimentoCompletoDto dto, string usuarioLogado, int mapProjeto)
        {

            IResultCreate<bool> result = ResultValueEx.NewResultValue<bool>();

            try
            {
                ValidarUsuario(mapProjeto);

                foreach (var mutuario in dto.MutuarioDto)
                {
                    var response = ConsumirRota<EnvioMutuarioDto>(mutuario);
                    var codigoHttp = response.response[0].retorno.codigoHttp;
                    string valoresEnviados = JsonSerializar<IRequisicaoCerc>(mutuario);
                    if (codigoHttp == (int)HttpStatusCode.Created || codigoHttp == (int)HttpStatusCode.OK)
                    {
                        // An empty string is passed as the reference for every borrower row, so
                        // these rows carry no project reference.
                        GravarLogRegistroRecebiveis(
                            "",
                            valoresEnviados,
                            response.JsonRequisicao,
                            null,
                            ContextoSeguranca.UsuarioUAU,
                            CategoriaRegistroRecebiveis.MutuarioDadosPessoais,
                            StatusRegistroRecebiveis.Sucesso,
                            TipoRegistroRecebiveis.Atualizacao,
                            IdentificadorRegistroRecebiveis.MutuarioDadosPessoaisAtualizacaoSucesso);
                    }
                    else
                    {
                        string mensagensErro = "";
                        foreach (var erro in response.response[0].retorno.mensagens[0].erros)
                        {
                            mensagensErro += erro.descricao + "\n";
                        }
                        GravarLogRegistroRecebiveis(
                            "",
                             valoresEnviados,
                            response.JsonRequisicao,
                            mensagensErro,
                            ContextoSeguranca.UsuarioUAU,
                            CategoriaRegistroRecebiveis.MutuarioDadosPessoais,
                            StatusRegistroRecebiveis.Falha,
                            TipoRegistroRecebiveis.Atualizacao,
                            IdentificadorRegistroRecebiveis.MutuarioDadosPessoaisAtualizacaoFalha);
                    }
                }
                result.AddResultValid(true);
                // Status is set to OK after the loop no matter how many borrowers were rejected.
                result.Status = StatusReturn.OK;
                result.AddMessage("A finalização do registro de recebíveis retornou o seguinte log:\n", StatusPendencia.Informacao);

                return result;
            }
            catch (Exception ex)
            {
                result.AddResultValid(false);
                // Exceptions here yield BadRequest rather than the ErroInterno used by the
                // project, tower and unit update methods.
                result.Status = StatusReturn.BadRequest;
                result.AddMessage(ex.Message, StatusPendencia.Informacao);
                return result;
            }
        }

        /// <summary>
        /// Returns the raw string from the project consult route. On an exception no value is
        /// added, only BadRequest and the message.
        /// </summary>
        public IResultValue<string> GetEmpreendimentoCerc(Interfaces.InterfaceCerc.IEnvioEmpreendimentoCompletoDto dto, int mapProjeto)
        {

            IResultCreate<string> result = ResultValueEx.NewResultValue<string>();

            try
            {

                ValidarUsuario(mapProjeto);

                var response = ConsumirRotaGetEmpreendimento(dto.EmpreendimentoDto);

                result.Status = StatusReturn.OK;
                result.AddResultValid(response);

                return result;
            }
            catch (Exception ex)
            {
                result.Status = StatusReturn.BadRequest;
                result.AddMessage(ex.Message, StatusPendencia.Informacao);
                return result;
            }

        }

        public IResultValue<string> GetQuadraTorreCerc(Interfaces.InterfaceCerc.IEnvioEmpreendimentoCompletoDto dto, int mapProjeto)
        {

            IResultCreate<string> result = ResultValueEx.NewResultValue<string>();

            try
            {
                ValidarUsuario(mapProjeto);

                // Only the first tower is consulted; an empty list makes the index throw, which
                // the catch turns into BadRequest.
                var response = ConsumirRotaGetEmpreendimento(dto.QuadraTorreDto[0]);

                result.Status = StatusReturn.OK;
                result.AddResultValid(response);

                return result;
            }
            catch (Exception ex)
            {
                result.Status = StatusReturn.BadRequest;
                result.AddMessage(ex.Message, StatusPendencia.Informacao);
                return result;
            }
        }

        public IResultValue<string> GetUnidadeCerc(Interfaces.InterfaceCerc.IEnvioEmpreendimentoCompletoDto dto, int mapProjeto)
        {

            IResultCreate<string> result = ResultValueEx.NewResultValue<string>();

            try
            {

                ValidarUsuario(mapProjeto);

                // As with towers, only the first unit is used, and an empty list ends in the
                // catch.
                var response = ConsumirRotaGetEmpreendimento(dto.UnidadeDto[0]);

                result.Status = StatusReturn.OK;
                result.AddResultValid(response);

                return result;
            }
            catch (Exception ex)
            {

                result.Status = StatusReturn.BadRequest;
                result.AddMessage(ex.Message, StatusPendencia.Informacao);
                return result;
            }
        }
        /// <summary>
        /// The borrower consult takes no DTO; the project map is used only for validation.
        /// </summary>
        public IResultValue<string> GetMutuarioCerc(int mapProjeto)
        {

            IResultCreate<string> result = ResultValueEx.NewResultValue<string>();

            try
            {
                ValidarUsuario(mapProjeto);

                var response = ConsumirRotaGetMutuario();

                result.Status = StatusReturn.OK;
                result.AddResultValid(response);

                return result;
            }
            catch (Exception ex)
            {
                result.Status = StatusReturn.BadRequest;
                result.AddMessage(ex.Message, StatusPendencia.Informacao);
                return result;
            }
        }

        /// <summary>
        /// Unlike the other methods, this one has no try/catch and does not call ValidarUsuario, so
        /// exceptions reach the caller and no RegistroRecebiveisLog rows are written. Sections run
        /// in a fixed order: bank domicile, general data, towers, then units, each only when its
        /// key is present in divergencia.
        /// </summary>
        public IResultValue<bool> TransmitirDadosCercUpdate(Interfaces.InterfaceCerc.IEnvioEmpreendimentoCompletoDto dto,
                                                    Dictionary<TipoDadosEmpreendimentoDominio, object> divergencia,
                                                    string usuarioLogado, int empresa, int numPcb)
        {
            IResultCreate<bool> result = ResultValueEx.NewResultValue<bool>();
            // Gathers errors from every rejected request, so one failure does not stop the later
            // sections.
            List<ErrosRetorno> erros = new List<ErrosRetorno>();

            if (divergencia.ContainsKey(TipoDadosEmpreendimentoDominio.DomicilioBancario))
            {
                var response = ConsumirRota<EnvioDomicilioBancarioDto>(dto.DomicilioBancarioDto);
                var codigoHttp = response.response[0].retorno.codigoHttp;
                if (codigoHttp == (int)HttpStatusCode.Created || codigoHttp == (int)HttpStatusCode.OK)
                {
                    // Unlike the other Gravar calls, which take the request JSON, bank domicile
                    // recording receives empresa, numPcb and the HTTP code.
                    GravarDomicilioBancarioTransmitido(response.response[0].conteudo, usuarioLogado, empresa, numPcb, codigoHttp);
                }
                else
                {
                    foreach (var erro in response.response[0].retorno.mensagens[0].erros)
                    {
                        erros.Add(erro);
                    }
                }
            }

            if (divergencia.ContainsKey(TipoDadosEmpreendimentoDominio.DadosGerais))
            {
                var response = ConsumirRota<EnvioEmpreendimentoDto>(dto.EmpreendimentoDto);
                var codigoHttp = response.response[0].retorno.codigoHttp;
                if (codigoHttp == (int)HttpStatusCode.Created || codigoHttp == (int)HttpStatusCode.OK)
                {
                    GravarEmpreendimentoTransmitido(response.response[0].conteudo, response.JsonRequisicao, usuarioLogado);
                }
                else
                {
                    foreach (var erro in response.response[0].retorno.mensagens[0].erros)
                    {
                        erros.Add(erro);
                    }
                }
            }

            if (divergencia.ContainsKey(TipoDadosEmpreendimentoDominio.QuadraTorre))
            {
                // The value under this key must be an IReadOnlyDictionary keyed by tower
                // identifier. Only its keys are used, and towers whose identifier is absent are
                // not resent.
                var quadraTorreAlteradas = divergencia[TipoDadosEmpreendimentoDominio.QuadraTorre] as IReadOnlyDictionary<string, object>;
                // Example: towers "A", "B" and "C" with the single key "B" send only "B".
                foreach (var quadraTorre in dto.QuadraTorreDto.Where(e => quadraTorreAlteradas.ContainsKey(e.identificadorQuadraTorre)))
                {
                    var response = ConsumirRota<EnvioQuadraTorreDto>(quadraTorre);
                    var codigoHttp = response.response[0].retorno.codigoHttp;

                    if (codigoHttp == (int)HttpStatusCode.Created || codigoHttp == (int)HttpStatusCode.OK)
                    {
                        GravarQuadraTorreTransmitidos(response.response[0].conteudo, response.JsonRequisicao, usuarioLogado);
                    }
                    else
                    {
                        foreach (var erro in response.response[0].retorno.mensagens[0].erros)
                        {
                            erros.Add(erro);
                        }
                    }
                }
            }

            if (divergencia.ContainsKey(TipoDadosEmpreendimentoDominio.Unidade))
            {
                // Units are filtered the same way, keyed by identificadorUnidade.
                var unidadesAlteradas = divergencia[TipoDadosEmpreendimentoDominio.Unidade] as IReadOnlyDictionary<string, object>;
                foreach (var unidade in dto.UnidadeDto.Where(e => unidadesAlteradas.ContainsKey(e.identificadorUnidade)))
                {
                    var response = ConsumirRota<EnvioUnidadeEmpreendimentoDto>(unidade);
                    var codigoHttp = response.response[0].retorno.codigoHttp;

                    if (codigoHttp == (int)HttpStatusCode.Created || codigoHttp == (int)HttpStatusCode.OK)
                    {
                        GravarUnidadesTransmitidas(response.response[0].conteudo, response.JsonRequisicao, usuarioLogado);
                    }
                    else
                    {
                        foreach (var erro in response.response[0].retorno.mensagens[0].erros)
                        {
                            erros.Add(erro);
                        }
                    }
                }
            }

            // Example: a rejected unit with two errors and a rejected tower with one error give
            // three entries. MensagemRetornoValidacao then builds the reply from them, with empty
            // strings for its other two arguments, while items accepted before or after were still
            // recorded.
            if (erros.Count > 0)
            {
               return MensagemRetornoValidacao(erros, string.Empty, string.Empty);
            }
            else
            {
                result.AddResultValid(true);
                result.Status = StatusReturn.OK;
                result.AddMessage("Transmissão realizada com sucesso!", StatusPendencia.Informacao);
            }

            return result;
        }

        /// <summary>
        /// Inactivates the given towers and returns the IdEmpreendimento of each accepted one.
        /// Unlike the update methods, it loads the company configuration and obtains an access
        /// token itself before sending.
        /// </summary>
        public IResultValue<List<long>> InativarQuadraTorre(List<EnvioQuadraTorreDto> listaQuadraTorreInativar,
                                                            string usuarioLogado, int empresa, int numPcb, int mapProjeto)
        {
            IResultCreate<List<long>> result = ResultValueEx.NewResultValue<List<long>>();
            List<long> ids = new List<long>();

            // An empty list returns an id list holding a single 0, with no request, no message and
            // Status left as created.
            if (listaQuadraTorreInativar.Count < 1)
            {
                ids.Add(0);
                result.AddResultValid(ids);
                return result;
            }

            List<ErrosRetorno> erroLista = new List<ErrosRetorno>();

            try
            {
                // These lookups run before authentication; the result of ConsultarEmpreendimento
                // is not kept.
                var domicilioBancario = ConsultarDomicilioBancario(empresa, numPcb);
                var referenciaEmpreendimento = ConsultarReferenciaEmpreendimento(mapProjeto);
                ConsultarEmpreendimento(mapProjeto);
                // A single value is fetched for the whole project. When it is null, every tower in
                // the list gets the not-found message and nothing is sent.
                var refExternaQuadraTorre = ConsultarRefExternaQuadraTorre(mapProjeto);
         
                // Assigns the class field, so the instance keeps this service after the call
                // returns.
                consultaRecebiveis = FabricaServicos.CriarInstanciaObjeto<IConsultaRecebiveis>();

                IMapaConfigEmpreendimento configDaEmpresa = consultaRecebiveis.ConsultarDadosGerais(mapProjeto);

                // Credentials and hosts are written to shared fields before ObterTokenAcesso,
                // which runs after them and before any request in the loop.
                client_id = configDaEmpresa.Username_mce;
                client_secret = configDaEmpresa.Password_mce;
                // A setting of 1 selects the first pair of authentication and service hosts; any
                // other value selects the second pair.
                if (configDaEmpresa.Ambiente_mce == 1)
                {
                    Url_Autenticacao = "https://cad-int.cerc.inf.br/oauth/token";
                    Url = "https://imobiliario-int.cerc.inf.br/";
                }
                else
                {
                    Url_Autenticacao = "https://cad-prd.cerc.inf.br/oauth/token";
                    Url = "https://imobiliario-prd.cerc.inf.br/";
                }

                ObterTokenAcesso();

                // A null token aborts with an ArgumentException whose text tells the user where to
                // check the credentials; the catch returns that text as a BadRequest message.
                if (Auth.access_token == null)
                {
                    var sb = new StringBuilder().Append("Retornou os seguinte erros:\n");
                    sb.Append("Não foi possível realizar a autenticação na cerc.\n");
                    sb.Append("Favor validar usuário e senha na configuração de empreendimentos na visão integração, no módulo Fiscal tela Mapa de lucro imboliário -> Configurações.\n");

                    throw new ArgumentException(sb.ToString());
                }

                var msg = new StringBuilder();

                foreach (var quadraTorre in listaQuadraTorreInativar)
                {
                    // Null entries are skipped without a message.
                    if (quadraTorre != null)
                    {

                        if (domicilioBancario != null)
                        {
                            // The project reference is copied onto the DTO only when a bank
                            // domicile was found; without one, neither field is overwritten.
                            quadraTorre.domicilioBancario = domicilioBancario;

                            if (referenciaEmpreendimento != null)
                            {
                                quadraTorre.referenciaExternaProjeto = referenciaEmpreendimento;
                            }
                        }

                        if (refExternaQuadraTorre != null)
                        {
                            var response = ConsumirRota<EnvioQuadraTorreDto>(quadraTorre);
                            var codigoHttp = response.response[0].retorno.codigoHttp;

                            // Codes other than 200, 201 and 400 add no message and no id, and the
                            // loop goes on to the next tower.
                            if (codigoHttp == (int)HttpStatusCode.Created || codigoHttp == (int)HttpStatusCode.OK)
                            {
                                // After the registry accepts the inactivation, the local records
                                // are looked up by the IdEmpreendimento of the returned content
                                // and deleted one by one.
                                var listRegistroRecText = ConsultarRegistroRecebiveisQuadraTorre(response.response[0].conteudo.IdEmpreendimento);

                                foreach (var recText in listRegistroRecText)
                                {
                                    DeleteRegistroRecebiveisQuadraTorre(recText);
                                }

                                // The general success line is appended again for each accepted
                                // tower, followed by a line naming that tower.
                                msg.AppendLine("Inativação da(s) quadra(s)/torre(s) realizada com sucesso.").AppendLine();
                                msg.AppendLine("Quadra/Torre: " + quadraTorre.identificadorQuadraTorre + " - Inativada").AppendLine();
                                // The id comes from the sent DTO, not from the response content.
                                ids.Add(quadraTorre.IdEmpreendimento);
                                continue;
                            }
                            else if (codigoHttp == (int)HttpStatusCode.BadRequest)
                            {
                                // A 400 reply stops the whole loop, and the remaining towers are
                                // not sent. MensagemRetornoInativacao builds the reply from this
                                // tower's errors, the request JSON and the messages so far; the
                                // ids collected so far are not passed to it.
                                msg.AppendLine("Falha na inativação da quadra/torre \\'" + quadraTorre.identificadorQuadraTorre + "\\' .").AppendLine();

                                foreach (var erro in response.response[0].retorno.mensagens[0].erros)
                                {
                                    erroLista.Add(erro);
                                }

                                return MensagemRetornoInativacao(erroLista, response.JsonRequisicao, msg.ToString());
                            }
                        }
                        else
                        {
                            msg.AppendLine("Não foi possível encontrar a quadra/torre para a inativação").AppendLine();
                        }

                    }
                }

                // Reached when every tower was accepted, skipped or answered with a code other
                // than 400; Status is OK even if some towers were not found.
                result.AddResultValid(ids);
                result.Status = StatusReturn.OK;
                result.AddMessage("A finalização do registro de recebíveis retornou o seguinte log:\n", StatusPendencia.Informacao);
                result.AddMessage(msg.ToString(), StatusPendencia.Informacao);

                return result;

            }
            catch (Exception ex)
            {

                // On an exception the id list is not added to the result, only BadRequest and the
                // message.
                result.Status = StatusReturn.BadRequest;
                result.AddMessage(ex.Message, StatusPendencia.Informacao);
                return result;
            }
        }

        /// <summary>
        /// Reads the bank domicile through a new SQL unit of work, which the using block disposes
        /// whether the query returns or throws; the catch rethrows the same exception unchanged.
        /// </summary>
        public string ConsultarDomicilioBancario(int empresa, int padraoCobranca)
        {

            try
            {
                using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var service = unitOfWork.NewService<Dal.Contracts.Services.IRegistroRecebiveisService>();
                    return service.ConsultarDomicilioBancario(empresa, padraoCobranca);
                }
            }
            catch (Exception)
            {
                throw;
            }
        }

        #endregion
    }
}

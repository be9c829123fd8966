/*
 * Wraps three generated web service proxies for the HCM services (users, pending records and
 * financial titles) behind one object built from a base URL, credentials and an integration id.
 * Each public call sets the process-wide TLS protocol, gets the matching proxy from a lazy
 * accessor, and sends the same user name, password and encryption flag along with a request body
 * that carries the integration id. Exceptions from the service calls become log text and a null or
 * empty result. Results are then checked for erroExecucao and for per-item statuses, and the
 * findings go to a caller's StringBuilder or to a caller-supplied log action. Proxies are created
 * on first use and then reused for the life of the instance.
 */
namespace Talledex.UAU.TeldeLin.HCM
{
    using Talledex.UAU.Helpers;
    using Talledex.UAU.TeldeLin.HCM.Webservice;
    using Talledex.UAU.TeldeLin.Senior.PendenciasHCM;
    using Talledex.UAU.TeldeLin.Senior.TitulosHCM;
    using Talledex.UAU.TeldeLin.Senior.UsuariosHCM;
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Net;
    using System.Text;

    /// <summary>
    /// Classe responsável por todas as Integrações Webservice
    /// </summary>
    /// <seealso cref="Talledex.UAU.TeldeLin.HCM.Webservice.IWsIntegracaoHCM" />
    public class WsIntegracaoHCM : IWsIntegracaoHCM
    {
        /// <summary>
        /// Path segment appended to the configured base URL. Each endpoint name below is appended
        /// after it to form a proxy's full address.
        /// </summary>
        private const string URL_ESCOPO_SERVICO = "/g5-senior-services/";
        /// <summary>
        /// Endpoint used only by the titles proxy, which ConfirmarTitulo calls.
        /// </summary>
        private const string ENDPOINT_INTEGRACAO_FINANCEIRA = "rubi_Synccom_senior_g5_rh_fp_integracaoFinanceira";
        /// <summary>
        /// Endpoint shared by ConfirmarPendencias, both ConsultarPendencias overloads and
        /// ConsultarTabelas.
        /// </summary>
        private const string ENDPOINT_PENDENCIAS = "rubi_Synccom_senior_g5_rh_fp_integracoes";
        /// <summary>
        /// Endpoint used only by TesteConexao for authentication.
        /// </summary>
        private const string ENDPOINT_USUARIOS = "rubi_SyncMCWFUsers";

        /// <summary>
        /// Base URL as given to the constructor, with no separator added. A base "B" therefore
        /// yields "B/g5-senior-services/" and then the endpoint name.
        /// </summary>
        private readonly string _url;
        /// <summary>
        /// Credentials and the encryption flag are sent as separate arguments on every service
        /// call. TesteConexao also repeats them inside its request body.
        /// </summary>
        private readonly string pmUserName;
        private readonly string pmUserPassword;
        private readonly int pmEncrypted;
        /// <summary>
        /// Sent as the id or flowInstanceID of every request. ConsultarTabelas also writes it into
        /// each query the caller passes in.
        /// </summary>
        private readonly string pmIdIntegracao;
        /// <summary>
        /// Maps a table code to the readable name used only in the progress message of the
        /// Action-based ConsultarPendencias. A code missing from this map makes that lookup throw
        /// before any request is sent.
        /// </summary>
        private readonly IDictionary<string, string> DescricoesTabelas = new Dictionary<string, string>()
        {
            { "R034FUN", "Cadastro dos funcionários" },
            { "R034CPL", "Ficha complementar dos funcionários" },
            { "R034CON", "Lista de contas dos funcionários" },
            { "R034PIX", "Lista de chaves PIX dos funcionários" },
            { "R036DEP", "Cadastro dos dependentes" },
            { "R036PJU", "Cadastro de pensão" },
            { "R036CPJ", "Lista de contas do dependente" },
            { "R036PIX", "Lista de chaves PIX do dependente" },
        };

        /// <summary>
        /// Cached proxies, each null until its accessor first runs.
        /// </summary>
        private Senior.PendenciasHCM.g5seniorservices wsPendencias;
        private Senior.TitulosHCM.g5seniorservices wsTitulos;
        private Senior.UsuariosHCM.g5seniorservices wsUsuarios;

        /// <summary>
        /// Inicializa uma nova instância da classe <see cref="WsIntegracaoHCM"/>.
        /// </summary>
        /// <param name="url">URL Webservice.</param>
        /// <param name="usuario">Usuário do webservice.</param>
        /// <param name="senha">Senha do webservice.</param>
        /// <param name="idIntegracao">Id da Integração.</param>
        public WsIntegracaoHCM(string url, string usuario, string senha, string idIntegracao)
        {
            // Nothing is validated or contacted here. The first network access happens in
            // whichever method first needs a proxy.
            this._url = url;
            this.pmUserName = usuario;
            this.pmUserPassword = senha;
            this.pmEncrypted = 0; // Não utiliza senha criptografada
            this.pmIdIntegracao = idIntegracao;
        }

        /// <summary>
        /// Url Webservice.
        /// </summary>
        /// <returns>
        /// URL Webservice.
        /// </returns>
        public string UrlWebservice()
        {
            // Plain concatenation, so a base that already ends in a slash produces a double slash.
            return this._url + WsIntegracaoHCM.URL_ESCOPO_SERVICO;
        }

        /// <summary>
        /// Teste de Conexão.
        /// </summary>
        /// <param name="msgAutenticacao">Mensagem Autenticação.</param>
        /// <returns>True caso exista uma conexão, fase contrário.</returns>
        public bool TesteConexao(out string msgAutenticacao)
        {
            // Starts empty, so a successful login, or an unrecognised pmLogged value, leaves no
            // message.
            msgAutenticacao = string.Empty;

            // Only exceptions cause the next protocol to be tried. Any response that arrives ends
            // the method on the first protocol, TLS 1.2, whatever it says.
            Senior.UsuariosHCM.SyncMCWFUsersAuthenticateJAASOut pmAuthorization;
            foreach (var tlsVersion in new SecurityProtocolType[] { SecurityProtocolType.Tls12, SecurityProtocolType.Tls11 })
            {
                try
                {
                    // ServicePointManager.SecurityProtocol is static and applies to the whole
                    // process, so this also affects other connections opened later.
                    ServicePointManager.SecurityProtocol = tlsVersion;
                    pmAuthorization = this.WsUsuarios().AuthenticateJAAS(
                        this.pmUserName,
                        this.pmUserPassword,
                        this.pmEncrypted,
                        new Senior.UsuariosHCM.SyncMCWFUsersAuthenticateJAASIn
                        {
                            pmUserName = this.pmUserName,
                            pmUserPassword = this.pmUserPassword,
                            pmEncrypted = this.pmEncrypted,
                            flowInstanceID = this.pmIdIntegracao
                        });
                    // A service-side execution error takes priority over the login flag.
                    if (!string.IsNullOrEmpty(pmAuthorization.erroExecucao))
                    {
                        msgAutenticacao = pmAuthorization.erroExecucao;
                        return false;
                    }
                    else if (pmAuthorization.pmLogged == "-1")
                    {
                        msgAutenticacao = "Usuário ou senha estão incorretos, verifique as informações e tente novamente.";
                        return false;
                    }
                    else if (pmAuthorization.pmLogged == "0")
                    {
                        return true;
                    }
                    else return false;
                }
                catch (Exception ex)
                {
                    // Overwrites any message left by the previous protocol. After both protocols
                    // fail, only the TLS 1.1 error remains.
                    msgAutenticacao = $"Erro com protocolo {tlsVersion}: {ex.Message}";

                    if (ex.InnerException != null)
                    {
                        msgAutenticacao += $"\r\n\r\n{ex.InnerException.Message}";
                    }

                    // Retries with the next protocol in the array.
                    continue;
                }
            }

            // Reached only when every protocol threw.
            return false;
        }

        /// <summary>
        /// Confirmar Pendências.
        /// </summary>
        /// <param name="pendencias">Itens de Pendência.</param>
        /// <param name="log">Log de Erro.</param>
        /// <returns>Lista de Retornos.</returns>
        public integracoesConfirmarPendenciasOut ConfirmarPendencias(
            integracoesConfirmarPendenciasInPendencia[] pendencias,
            ref StringBuilder log)
        {
            // Stays null when nothing is sent or when the call throws. Callers must read the log
            // to tell those two cases apart.
            integracoesConfirmarPendenciasOut retorno = null;

            // A null or empty array short-circuits before any request, and only a note is logged.
            if (pendencias == null || !pendencias.Any())
            {
                log.AppendLine($"{DateTime.Now} , Não foi realizado processamento de pendências.");
                return retorno;
            }

            log.AppendLine($"{DateTime.Now} , Iniciando confirmação das pendências.");

            try
            {
                // Pins TLS 1.2 for this call, replacing whatever TesteConexao last chose.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
                retorno = this.WsPendencias().ConfirmarPendencias(this.pmUserName, this.pmUserPassword, this.pmEncrypted, new integracoesConfirmarPendenciasIn()
                {
                    id = this.pmIdIntegracao,
                    pendencia = pendencias
                });
            }
            catch (Exception ex)
            {
                // The exception is logged with its message, source, inner message and stack trace,
                // and null is returned instead of rethrowing.
                log.AppendLine($"{DateTime.Now} , [ATENCAO] Ocorreu um erro inesperado, verifique as configurações do webservice ou tente novamente mais tarde.");
                log.AppendLine("\tErro: " + ex.Message + " - " + ex.Source);
                if (ex.InnerException != null) log.AppendLine("\tInnerException: " + ex.InnerException.Message);
                log.AppendLine("\tStackTrace: " + ex.StackTrace);
                return null;
            }

            // An execution error is logged, but the result is still returned to the caller.
            if (!string.IsNullOrEmpty(retorno.erroExecucao))
            {
                log.AppendLine($"{DateTime.Now} , [ATENCAO] " + retorno.erroExecucao);
            }

            // Only items whose status is "E" are logged as failures. Items with any other status
            // are passed back without comment.
            if (retorno.pendencia != null)
            foreach (var item in retorno.pendencia.Where(x => x.status == "E"))
            {
                log.AppendFormat("\tNão foi possivel realizar confirmação do registro de ID = {0}. \r\n\t\tMensagem: {1}\r\n", item.id, item.retorno);
            }

            log.AppendLine($"{DateTime.Now} , Confirmação das pendências finalizada.");
            return retorno;
        }

        /// <summary>
        /// Consultar Pendências.
        /// </summary>
        /// <param name="tabela">Tabela.</param>
        /// <param name="filtro">Filtro.</param>
        /// <param name="log">Log de Erro.</param>
        /// <returns>Lista de Retornos.</returns>
        public integracoesConsultarPendenciasOut ConsultarPendencias(string tabela, string filtro, ref StringBuilder log)
        {
            // Writes to the caller's StringBuilder and, unlike the Action overload, returns the
            // result even when erroExecucao is set.
            log.AppendLine($"{DateTime.Now} , Iniciando consulta das pendências.");
            integracoesConsultarPendenciasOut resultado;

            try
            {
                // The request always holds exactly one table entry, built from the given name and
                // filter.
                List<integracoesConsultarPendenciasInTabela> arrayTabela = new List<integracoesConsultarPendenciasInTabela>();
                arrayTabela.Add(new integracoesConsultarPendenciasInTabela()
                {
                    filtro = filtro,
                    nome = tabela
                });

                integracoesConsultarPendenciasIn consulta = new integracoesConsultarPendenciasIn()
                {
                    id = pmIdIntegracao,
                    tabela = arrayTabela.ToArray()
                };

                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
                resultado = this.WsPendencias().ConsultarPendencias(pmUserName, pmUserPassword, pmEncrypted, consulta);
            }
            catch (Exception ex)
            {
                log.AppendLine($"{DateTime.Now} , [ATENCAO] Ocorreu um erro inesperado, verifique as configurações do webservice ou tente novamente mais tarde.");
                log.AppendLine("\tErro: " + ex.Message + " - " + ex.Source);
                if (ex.InnerException != null) log.AppendLine("\tInnerException: " + ex.InnerException.Message);
                log.AppendLine("\tStackTrace: " + ex.StackTrace);
                return null;
            }

            if (!string.IsNullOrEmpty(resultado.erroExecucao))
            {
                log.AppendLine($"{DateTime.Now} , [ATENCAO] " + resultado.erroExecucao);
            }

            log.AppendLine($"{DateTime.Now} , Consulta das pendências da {tabela} finalizada.");
            return resultado;
        }

        /// <summary>
        /// Consultar Pendências.
        /// </summary>
        /// <param name="tabela">Tabela.</param>
        /// <param name="filtro">Filtro.</param>
        /// <param name="AddLog">Action para atualizaçao de log.</param>
        /// <returns>Lista de Retornos.</returns>
        public integracoesConsultarPendenciasOut ConsultarPendencias(string tabela, string filtro, Action<string, bool, bool> AddLog)
        {
            // The dictionary lookup sits outside the try, so an unknown table code throws to the
            // caller instead of being logged.
            AddLog($"Verificando pendências ({DescricoesTabelas[tabela]}).", false, false);
            integracoesConsultarPendenciasOut resultado;

            try
            {
                List<integracoesConsultarPendenciasInTabela> arrayTabela = new List<integracoesConsultarPendenciasInTabela>();
                arrayTabela.Add(new integracoesConsultarPendenciasInTabela()
                {
                    filtro = filtro,
                    nome = tabela
                });

                integracoesConsultarPendenciasIn consulta = new integracoesConsultarPendenciasIn()
                {
                    id = pmIdIntegracao,
                    tabela = arrayTabela.ToArray()
                };

                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
                resultado = this.WsPendencias().ConsultarPendencias(pmUserName, pmUserPassword, pmEncrypted, consulta);
            }
            catch (Exception ex)
            {
                // The whole error becomes one string so it can go through the single-message log
                // action.
                string errorMessage =
                    "Ocorreu um erro inesperado na api HCM, verifique as configurações do webservice ou" +
                    $" tente novamente mais tarde.\r\n\tErro: {ex.Message} - {ex.Source}\r\n\t" +
                    $"{(ex.InnerException != null ? $"InnerException: {ex.InnerException.Message}\r\n\t" : string.Empty)}" +
                    $"StackTrace: {ex.StackTrace}";
                // The first flag is true only on the error paths of this method, and the second
                // flag is always false here.
                AddLog(errorMessage, true, false);
                return null;
            }

            // Here an execution error discards the result and returns null, so callers see the
            // same outcome as for an exception.
            if (!string.IsNullOrEmpty(resultado.erroExecucao))
            {
                AddLog(resultado.erroExecucao, true, false);
                return null;
            }

            return resultado;
        }

        /// <summary>
        /// Consultar Tabelas.
        /// </summary>
        /// <param name="parametro">Parâmetro de conulsta.</param>
        /// <param name="AddLog">Action para atualizaçao de log.</param>
        /// <returns>Lista de retornos.</returns>
        public integracoesConsultarTabelasOut ConsultarTabelas(integracoesConsultarTabelasIn parametro, Action<string> AddLog)
        {
            // Messages are collected locally and passed to AddLog only when something went wrong,
            // so a clean run logs nothing.
            StringBuilder log = new StringBuilder();
            bool todosErros = false;

            log.AppendLog("Iniciando Consultas das tabelas de integração.");
            integracoesConsultarTabelasOut resultado;

            // Mutates the caller's query objects in place. This runs outside the try, so a null
            // consulta array throws to the caller.
            foreach (var consultaIn in parametro.consulta)
            {
                consultaIn.id = pmIdIntegracao;
            }

            try
            {
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
                resultado = this.WsPendencias().ConsultarTabelas(pmUserName, pmUserPassword, pmEncrypted, parametro);
            }
            catch (Exception ex)
            {
                log.AppendLog($"[ATENCAO] Ocorreu um erro inesperado, verifique as configurações do webservice ou tente novamente mais tarde.");
                log.AppendLine("\tErro: " + ex.Message + " - " + ex.Source);
                if (ex.InnerException != null) log.AppendLine("\tInnerException: " + ex.InnerException.Message);
                log.AppendLine("\tStackTrace: " + ex.StackTrace);
                AddLog(log.ToString());
                // Returns an empty result object rather than null, so callers can read its members
                // without a null check.
                return new integracoesConsultarTabelasOut();
            }

            if (!string.IsNullOrEmpty(resultado.erroExecucao))
            {
                log.AppendLog($"[ATENCAO] " + resultado.erroExecucao);
                todosErros = true;
            }

            if (resultado.ocorrencia != null)
            foreach (var item in resultado.ocorrencia.Where(x => !string.IsNullOrEmpty(x.mensagem) && x.mensagem != "OK" && x.mensagem != "Não houve resultados para esta consulta."))
            {
                log.AppendFormat("\t[ATENCAO] Consulta da tabela {0} retornou a seguinte mensagem. \r\n\t\tMensagem: {1}\r\n", item.tabela, item.mensagem);
                todosErros = true;
            }

            if (todosErros)
            {
                AddLog(log.ToString());
            }

            return resultado;
        }

        /// <summary>
        /// Método de Confirmação de Titulo.
        /// </summary>
        /// <param name="registro">Registro.</param>
        /// <param name="AddLog">Add log action.</param>
        /// <returns>Return.</returns>
        public integracaoFinanceiraConfirmarTituloOut ConfirmarTitulo(integracaoFinanceiraConfirmarTituloIn registro, Action<string> AddLog)
        {
            // Same pattern as ConsultarTabelas, but it returns null on an exception and does not
            // change the request.
            StringBuilder log = new StringBuilder();
            bool todosErros = false;

            log.AppendLog($"Iniciando confirmação de títulos financeiros.");
            integracaoFinanceiraConfirmarTituloOut resultado;

            try
            {
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
                resultado = this.WsTitulos().ConfirmarTitulo(pmUserName, pmUserPassword, pmEncrypted, registro);
            }
            catch (Exception ex)
            {
                log.AppendLog($"[ATENCAO] Ocorreu um erro inesperado, verifique as configurações do webservice ou tente novamente mais tarde.");
                log.AppendLine("\tErro: " + ex.Message + " - " + ex.Source);
                if (ex.InnerException != null) log.AppendLine("\tInnerException: " + ex.InnerException.Message);
                log.AppendLine("\tStackTrace: " + ex.StackTrace);
                AddLog(log.ToString());
                return null;
            }

            if (!string.IsNullOrEmpty(resultado.erroExecucao))
            {
                log.AppendLog($"[ATENCAO] " + resultado.erroExecucao);
                todosErros = true;
            }

            // Status "-1" records report the service's own message. Records with any other status
            // besides "0" are not logged.
            if (resultado.registro != null)
            foreach (var item in resultado.registro.Where(x => x.status == "-1"))
            {
                // The first atribuicao value names the title in the log, so each failed record is
                // expected to carry at least one.
                log.AppendFormat("\tNão foi possivel realizar confirmação do título = {0}. \r\n\t\tMensagem: {1}\r\n", item.atribuicao[0].valor, item.mensagem);
                todosErros = true;
            }

            // Status "0" is reported with a fixed message saying the pending record was not found
            // in HCM.
            if (resultado.registro != null)
            foreach (var item in resultado.registro.Where(x => x.status == "0"))
            {
                log.AppendFormat("\tNão foi possivel realizar confirmação do título = {0}. \r\n\t\tMensagem: {1}\r\n", item.atribuicao[0].valor, "Pendencia não Encontrada no HCM");
                todosErros = true;
            }

            // Appended before the check, so it appears only in logs that are actually sent.
            log.AppendLog($"Confirmação de títulos financeiros finalizada.");
            if (todosErros)
            {
                AddLog(log.ToString());
            }

            return resultado;
        }

        /// <summary>
        /// Método WsTitulos.
        /// </summary>
        /// <returns>Return.</returns>
        private Senior.TitulosHCM.g5seniorservices WsTitulos()
        {
            // Lazy creation: the URL is computed once, on the first call, and reused afterwards.
            if (this.wsTitulos == null)
            {
                Senior.TitulosHCM.g5seniorservices novo = new Senior.TitulosHCM.g5seniorservices();
                // No Timeout is set here, so this proxy keeps its default.
                novo.Url = this.UrlWebservice() + WsIntegracaoHCM.ENDPOINT_INTEGRACAO_FINANCEIRA;
                this.wsTitulos = novo;
            }

            return this.wsTitulos;
        }

        /// <summary>
        /// Método WsPendencias.
        /// </summary>
        /// <returns>Return.</returns>
        private Senior.PendenciasHCM.g5seniorservices WsPendencias()
        {
            if (this.wsPendencias == null)
            {
                Senior.PendenciasHCM.g5seniorservices novo = new Senior.PendenciasHCM.g5seniorservices();
                novo.Url = this.UrlWebservice() + WsIntegracaoHCM.ENDPOINT_PENDENCIAS;
                this.wsPendencias = novo;
                // This timeout is ten times the 60000 given to the users proxy, since every
                // pending-record and table call shares this proxy.
                this.wsPendencias.Timeout = 600000;
            }

            return this.wsPendencias;
        }

        /// <summary>
        /// Ws Usuarios.
        /// </summary>
        /// <returns>Retorno.</returns>
        private Senior.UsuariosHCM.g5seniorservices WsUsuarios()
        {
            if (this.wsUsuarios == null)
            {
                Senior.UsuariosHCM.g5seniorservices novo = new Senior.UsuariosHCM.g5seniorservices();
                // Same lazy pattern, used only by TesteConexao.
                novo.Url = this.UrlWebservice() + ENDPOINT_USUARIOS;
                this.wsUsuarios = novo;
                this.wsUsuarios.Timeout = 60000;
            }

            return this.wsUsuarios;
        }
    }
}

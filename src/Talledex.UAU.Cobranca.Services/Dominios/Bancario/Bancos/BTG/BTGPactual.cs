/*
 * Runs the OAuth consent and token lifecycle for one bank integration and keeps per-account
 * integration settings in a static list that every instance shares. IniciarConsentimento reads
 * encrypted app credentials through the integration proxy, builds the authorization URL with an
 * encrypted state value and caches the account's config. FinalizarConsentimento later fetches the
 * callback code, exchanges it for tokens and updates that cache. GerarNovosTokens and GerarTokens
 * refresh tokens, save them and reload the list. GetConfigPadraoCobranca is the common lookup.
 * Account-status checks and consent deletion with an audit event complete the flow.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Net.Http;
using System.Security.Policy;
using System.Text;
using System.Threading.Tasks;
using Talledex.UAU.Cobranca.Services.Dados;
using Talledex.UAU.Cobranca.Services.Dominios.Bancario.Modelos;
using Talledex.UAU.Cobranca.Services.Interfaces.Bancario;
using Talledex.UAU.Cobranca.Services.Tools;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Sistema;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Interfaces.Infra.Criptografia;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using RestSharp;
using Dradevio.Utils;

namespace Talledex.UAU.Cobranca.Services.Dominios.Bancario.Bancos.BTG
{
    /// <summary>
    /// Holds the app credentials decrypted in IniciarConsentimento: ClienteID and SecretID become
    /// the Basic credentials, and RedirectUri and scope go into the consent URL.
    /// </summary>
    public class AppBTGSuporteNet
    {
        public string ClienteID { get; set; }
        public string SecretID { get; set; }
        public string RedirectUri { get; set; }
        public string scope { get; set; }
    }


    internal class BTGPactual : BancosConfigBasic, IBTGPactual
    {

        public const int BANCO_NUMERO = 208;
        public const string BANCO_DESCRICAO = "Banco BTG Pactual";

        /// <summary>
        /// Cache of integration config rows, looked up per account by Configuracao_intc. Because it
        /// is static, CarregarPadraoCobrancaBanco replacing it affects every instance, and the
        /// consent methods add or overwrite entries in this same list.
        /// </summary>
        private static List<IIntegracaoConfig> ListaPadraoCobrancaConfig { get; set; } = new List<IIntegracaoConfig>();

        public BTGPactual(IDTOIntegracaoBancario value) : base(value)
        { }

        #region Private Methods

        /// <summary>
        /// Returns a wrapper for the first cached config whose Configuracao_intc equals conta. On a
        /// miss it builds a fresh row carrying the account and the current environment's
        /// integration number. This method does not write that row itself; callers decide whether
        /// to cache or persist it.
        /// </summary>
        public BTGPactualConfig GetConfigPadraoCobranca(string conta)
        {
            IIntegracaoConfig configPadraoCobranca = ListaPadraoCobrancaConfig.Where(x => x.Configuracao_intc == conta).FirstOrDefault();

            // Se a conta do padrão, não existe no banco, criar ela.
            if (configPadraoCobranca == null)
            {
                using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IBancosConsentimentoService service = uow.NewService<IBancosConsentimentoService>();
                    IIntegracaoConfig defaultConfig = service.CreateNewIntegracaoConfig();
                    defaultConfig.Configuracao_intc = conta;
                    // The integration number follows the current environment, so later cache
                    // matches on Num_intc line up with rows loaded for that environment.
                    defaultConfig.NumInt_intc = AmbienteProducao ? IDProducao : IDHomologacao;
                    return BTGPactualConfig.CreateNew(defaultConfig, conta);
                }
            }

            return BTGPactualConfig.CreateNew(configPadraoCobranca, conta);
        }

        /// <summary>
        /// Replaces the shared cache with the consent configs stored for integration num_int. The
        /// list is reset first, so a failing query leaves it empty rather than holding the previous
        /// entries.
        /// </summary>
        protected override void CarregarPadraoCobrancaBanco(int num_int)
        {
            ListaPadraoCobrancaConfig = new List<IIntegracaoConfig>();

            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                ListaPadraoCobrancaConfig = uow.NewService<IBancosConsentimentoService>().ConsultarConfiguracaoConsentimento(num_int).ToList();
            }
        }

        #endregion

        #region Public Methods

        /// <summary>
        /// Builds the state parameter of the consent URL. It takes the client code from the
        /// security context, this bank's number and the billing pattern, serializes them to JSON
        /// and AES-encrypts the result.
        /// </summary>
        public string SerializarEEncriptarParametros(int numPadraoCobranca)
        {
            ParametrosStateBTG state = new ParametrosStateBTG() { CodCliente = Convert.ToInt32(UAUInfra.ContextoSeguranca.CodigoCliente), CodBanco = Numero, CodPadraoCobranca = numPadraoCobranca };

            var stringSerializada = JsonConvert.SerializeObject(state);
            IUAUCriptografia cript = FabricaServicos.CriarInstanciaObjeto<IUAUCriptografia>();
            return cript.AlgorithmAes.Encriptografar(stringSerializada);
        }

        /// <summary>
        /// Returns true with URLConsentimento set when the proxy returns data, and false when it
        /// returns an empty string. Any exception, such as an empty list or a decryption failure,
        /// is rethrown as NullReferenceException with the original as inner. The finally block runs
        /// in every case: it caches configPadrao and, for an account not yet cached, saves through
        /// bancoSelecioando.
        /// </summary>
        public bool IniciarConsentimento(bool ambienteProducao, int numPadraoCobranca, string conta, ref IBancosConsentimento bancoSelecioando, out string URLConsentimento)
        {
            // Obtained before the try so that the finally block can always use it.
            var configPadrao = GetConfigPadraoCobranca(conta);
            try
            {
                URLConsentimento = string.Empty;
                string dadosRetornadosAPI = string.Empty;

                // The environment flag is 1 for production and 0 for homologation.
                dadosRetornadosAPI = FabricaServicos.CriarInstanciaObjeto<IBancoIntegracaoProxy>().ObterDadosBanco(BTGPactual.BANCO_NUMERO, ambienteProducao ? (byte)1 : (byte)0);

                if (dadosRetornadosAPI != string.Empty)
                {
                    List<AppBancoSuporteNet> listaDados = JsonDeserializar<List<AppBancoSuporteNet>>(dadosRetornadosAPI);
                    IUAUCriptografia cript = FabricaServicos.CriarInstanciaObjeto<IUAUCriptografia>();
                    // Only the first returned row is used. Its Dados_bcoint is itself encrypted
                    // JSON holding the app credentials.
                    dadosRetornadosAPI = cript.AlgorithmAes.Descriptografar(listaDados[0].Dados_bcoint);

                    AppBTGSuporteNet info = JsonDeserializar<AppBTGSuporteNet>(dadosRetornadosAPI);

                    Uri RootUrl = new Uri(Constantes.UrlBancoIntegracao(ambienteProducao ? (byte)0 : (byte)1));

                    configPadrao.RedirectURI = info.RedirectUri;
                    // Base64 of clientId:secret, ready for the HTTP Basic header of the token
                    // requests; for example, id abc and secret xyz give YWJjOnh5eg==.
                    configPadrao.Credentials = Convert.ToBase64String(Encoding.UTF8.GetBytes(info.ClienteID + ":" + info.SecretID));
                    configPadrao.Scope = info.scope;
                    URLConsentimento = MontarURLConsentimento(info.ClienteID, info.SecretID, info.RedirectUri, info.scope, RootUrl, SerializarEEncriptarParametros(numPadraoCobranca), numPadraoCobranca);
                    return true;
                }
                return false;
            }
            catch (Exception ex)
            {
                throw new NullReferenceException("Não foi possível encontrar as credenciais do aplicativo BTG Pactual. Por favor, executar o assistente de atualização, para obtê-lo.", ex);
            }
            finally
            {
                // An entry matches on both the integration number and the account, comparing
                // ContaBanco_pcb with Configuracao_intc, the key that GetConfigPadraoCobranca
                // searches by.
                int indexPadraoCobranca = ListaPadraoCobrancaConfig.FindIndex(x => x.Num_intc == configPadrao.Num_intc && x.Configuracao_intc == configPadrao.ContaBanco_pcb);
                if (indexPadraoCobranca == -1)
                {
                    // A new account is added to the cache, and bancoSelecioando saves itself
                    // inside its own transaction.
                    ListaPadraoCobrancaConfig.Add(configPadrao.GetIntegracaoConfig());

                    using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                    {
                        uow.Begin();
                        bancoSelecioando.GravarIntegracaoConfig();
                        uow.Commit();
                    }
                }
                else
                {
                    // An account that is already cached only has its entry replaced; this path
                    // writes nothing to the database.
                    ListaPadraoCobrancaConfig[indexPadraoCobranca] = configPadrao.GetIntegracaoConfig();
                }
            }
        }

        /// <summary>
        /// Builds the authorization request URL: the authorization path resolved against the root,
        /// followed by client_id, response_type=code, redirect_uri, scope, prompt and state.
        /// redirect_uri and prompt are percent-encoded, so prompt becomes login%20consent, while
        /// scope and state are appended as given.
        /// </summary>
        private string MontarURLConsentimento(string clienteId, string secretId, string redirectUri, string scope, Uri uriCons, string state, int numPadraoCobranca)
        {

            string prompt = "login consent";


            // new Uri(base, relative) follows standard URI resolution, so a relative path replaces
            // the last segment of the root unless the root ends with a slash.
            string partialRoute = new Uri(uriCons, Constantes.URL_Authorization).AbsoluteUri;
           

            string url = $"{partialRoute}?client_id={clienteId}&response_type=code&redirect_uri={Uri.EscapeDataString(redirectUri)}&scope={scope}&prompt={Uri.EscapeDataString(prompt)}&state={state}";
            return url;
        }

        /// <summary>
        /// Completes consent after the bank redirect. It reads the stored callback code for this
        /// client, bank and pattern, deletes it at the proxy, decrypts it and, when it is
        /// non-empty, exchanges it for tokens. It returns false with a message when no code is
        /// recovered, and token errors propagate. Tokens are updated only in the shared cache here,
        /// not saved.
        /// </summary>
        public bool FinalizarConsentimento(bool ambienteProducao, int numPadraoCobranca, string conta, out string mensagem)
        {
            IBancoIntegracaoProxy proxy = FabricaServicos.CriarInstanciaObjeto<IBancoIntegracaoProxy>();

            string apiConsentimento = proxy.ConsultarCallbackConsentimento(Convert.ToInt32(UAUInfra.ContextoSeguranca.CodigoCliente), BTGPactual.BANCO_NUMERO, numPadraoCobranca);
            #region Excluindo registro salvo

            // Removed right after reading and before decryption, so a failure in any later step
            // still leaves the stored callback deleted.
            proxy.ExcluirConsentimento(Convert.ToInt32(UAUInfra.ContextoSeguranca.CodigoCliente), BTGPactual.BANCO_NUMERO, numPadraoCobranca);

            #endregion

            IUAUCriptografia cript = FabricaServicos.CriarInstanciaObjeto<IUAUCriptografia>();
            apiConsentimento = cript.AlgorithmAes.Descriptografar(apiConsentimento);
            if (apiConsentimento != string.Empty)
            {
                var configPadrao = GetConfigPadraoCobranca(conta);

                try
                {
                    configPadrao.AuthorizationCode = apiConsentimento;
                    configPadrao.DataConsentimento = DateTime.Now;
                    configPadrao.UsuarioCadastro = UAUInfra.ContextoSeguranca.UsuarioUAU;


                    // Blocks on the async call with .Result, so a failed request arrives wrapped
                    // in AggregateException and the catch rethrows it.
                    string task = CreateRefreshToken(configPadrao).Result;
                    if (task != null)
                    {
                        // expires_in is stored as given, and DataRefreshToken records when the
                        // tokens were received, so expiry can be measured from that moment.
                        TokenResponse param = JsonConvert.DeserializeObject<TokenResponse>(task);
                        configPadrao.AccessToken = param.access_token;
                        configPadrao.RefreshToken = param.refresh_token;
                        configPadrao.DataRefreshToken = DateTime.Now;
                        configPadrao.Expiracao = param.expires_in;
                        configPadrao.Scope = param.scope;
                    }
                }
                catch (Exception e)
                {
                    throw e;
                }
                finally
                {
                    // Runs whether or not the exchange succeeded, so a partly filled config (code
                    // and consent date set, tokens missing) still replaces the cached entry.
                    int indexPadraoCobranca = ListaPadraoCobrancaConfig.FindIndex(x => x.Num_intc == configPadrao.Num_intc && x.Configuracao_intc == configPadrao.ContaBanco_pcb);
                    if (indexPadraoCobranca == -1)
                    {
                        ListaPadraoCobrancaConfig.Add(configPadrao.GetIntegracaoConfig());
                    }
                    else
                    {
                        ListaPadraoCobrancaConfig[indexPadraoCobranca] = configPadrao.GetIntegracaoConfig();
                    }
                }
            }
            else
            {
                mensagem = "Não foi possível obter o código do consentimento dado anteriormente.";
                return false;
            }

            mensagem = "Sucesso no processo de consentimento.";
            return true;
        }

        /// <summary>
        /// Performs the refresh-token grant: it POSTs grant_type=refresh_token with the stored
        /// refresh token to the token endpoint, authenticated with the Basic credentials. It
        /// returns the raw JSON body. A non-success status throws HttpRequestException from
        /// EnsureSuccessStatusCode, which is written to the console and rethrown.
        /// </summary>
        private async Task<string> CreateAccessToken(BTGPactualConfig config)
        {
            try
            {
                CertificadoCSR.SetaProtocolosSeguranca();

                Uri RootUrl = new Uri(Constantes.UrlBancoIntegracao(AmbienteProducao ? (byte)0 : (byte)1));
                Uri url = new Uri(RootUrl, Constantes.URL_Access_Token);


                using (var client = new HttpClient())
                using (var request = new HttpRequestMessage(HttpMethod.Post, url.AbsoluteUri))
                {

                request.Headers.Add("Authorization", "Basic " + config.Credentials);

                #region Request Parameters

                List<KeyValuePair<string, string>> parameters = new List<KeyValuePair<string, string>>();
                parameters.Add(new KeyValuePair<string, string>("grant_type", "refresh_token"));
                parameters.Add(new KeyValuePair<string, string>("refresh_token", config.RefreshToken));

                #endregion

                request.Content = new FormUrlEncodedContent(parameters);
                var response = client.SendAsync(request);
                response.Result.EnsureSuccessStatusCode();
                return await response.Result.Content.ReadAsStringAsync();
                }
            }
            catch (Exception e)
            {
                Console.WriteLine("Erro na requisição: " + e.Message);
                throw;
            }
        }

        /// <summary>
        /// Performs the authorization_code grant. It sends the callback code and the same
        /// redirect_uri used in the consent URL, as OAuth requires, with Basic credentials, and
        /// returns the token JSON carrying both the access and refresh tokens.
        /// </summary>
        private async Task<string> CreateRefreshToken(BTGPactualConfig config)
        {
            try
            {
                CertificadoCSR.SetaProtocolosSeguranca();

                Uri RootUrl = new Uri(Constantes.UrlBancoIntegracao(AmbienteProducao ? (byte)0 : (byte)1));
                Uri url = new Uri(RootUrl, Constantes.URL_Access_Token);

                using (var client = new HttpClient())
                using (var request = new HttpRequestMessage(HttpMethod.Post, url.AbsoluteUri))
                {

                request.Headers.Add("Authorization", "Basic " + config.Credentials);

                #region Request Parameters

                List<KeyValuePair<string, string>> parameters = new List<KeyValuePair<string, string>>();
                parameters.Add(new KeyValuePair<string, string>("code", config.AuthorizationCode));
                parameters.Add(new KeyValuePair<string, string>("redirect_uri", config.RedirectURI));
                parameters.Add(new KeyValuePair<string, string>("grant_type", "authorization_code"));


                #endregion

                request.Content = new FormUrlEncodedContent(parameters);
                var response = client.SendAsync(request);
                response.Result.EnsureSuccessStatusCode();
                return await response.Result.Content.ReadAsStringAsync();
                }
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Removes the stored consent config for the pattern's receiving account. It returns true
        /// when no integration exists, or after deletion and event logging. It returns false only
        /// when a config row exists and ExcluirIntegracaoConfig reports failure.
        /// </summary>
        public bool ExecutaExclusaoConsentimento(int numPadraoCobranca, int empresa)
        {
            try
            {
                var objPadraoCobranca = new PadraoCobranca(empresa, numPadraoCobranca);
                var credenciaisPadrao = objPadraoCobranca.CarregarInformacoesCredenciamentoContaRecbimentoDoPadrao<Talledex.UAU.Cobranca.Services.Modelos.CredenciaisConta>();
                var integracaoPadrao = objPadraoCobranca.ConsultarIntegracao<Talledex.UAU.Cobranca.Services.Modelos.Integracao>("ConsentBancarioProd", ("208|Banco BTG Pactual"));
                if (integracaoPadrao != null)
                {
                    var integracaoConfigPadrao = objPadraoCobranca.ConsultarIntegracaoConfig<Talledex.UAU.Cobranca.Services.Modelos.IntegracaoConfig>(integracaoPadrao.Num_int, credenciaisPadrao.ContaBanco_pcb);
                    if (integracaoConfigPadrao != null)
                    {
                        if (!objPadraoCobranca.ExcluirIntegracaoConfig(integracaoPadrao.Num_int, credenciaisPadrao.ContaBanco_pcb))
                        {
                            return false;
                        }
                    }
                    // Logged whenever the integration exists, including when no config row was
                    // found to delete.
                    GravarEventos("208|Banco BTG Pactual", credenciaisPadrao.ContaBanco_pcb);
                }
                return true;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Writes one audit event for a deleted consent. The account is passed to
        /// ExecutarConsultaPersonalizadaSQL, and each returned row becomes an "Empresa | Padrão
        /// Cobrança" line appended to the description. A null or empty result leaves only the first
        /// sentence.
        /// </summary>
        public void GravarEventos(string Banco, string Conta)
        {
            List<string> padroesCobrancaPorEmpresa = new List<string>();

            DataTable consulta = null;
            Exception erroSQL = null;
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IGestaoAnexosService service = uow.NewService<IGestaoAnexosService>();

                service.ExecutarConsultaPersonalizadaSQL(Conta, out consulta, out erroSQL);

                if (consulta != null && consulta.Rows.Count > 0)
                {
                    padroesCobrancaPorEmpresa = consulta.AsEnumerable()
                        .Select(row => $"Empresa: {row["codEmpresa"]} | Padrão Cobrança: {row["codPadraoCobranca"]}")
                        .ToList();
                }

                var evento = service.CreateNewEventos();
                evento.Chave_ev = "Exclusão de Consentimento";
                evento.Objeto_ev = "Consentimento";
                // Date and time go into separate columns: Data_ev holds midnight of today and
                // Hora_ev the full current timestamp.
                evento.Data_ev = DateTime.Now.Date;
                evento.Hora_ev = DateTime.Now;
                evento.Evento_ev = "Exclusão";
                evento.Usuario_ev = UAUInfra.ContextoSeguranca.UsuarioUAU;
                evento.Origem_ev = "Consentimento BTG";
                evento.Descricao_ev = "A exclusão do consentimento da conta " + Conta + " do banco " + Banco + " foi concluída com sucesso.\n" +
                                      string.Join(Environment.NewLine, padroesCobrancaPorEmpresa);
                // Only the insert runs inside the transaction; the query above runs before Begin.
                uow.Begin();
                service.InserirEventos(evento);
                uow.Commit();
            }
        }


        /// <summary>
        /// Verifica se a conta está ativa no banco.
        /// </summary>
        /// <param name="conta">Número da conta para validação</param>
        /// <param name="accountId">Identificador da conta no BTG.</param>
        /// <param name="consentimentoBTG">Indica se a validação ocorre durante o consentimento do BTG.</param>
        /// <param name="configuracao">Informações de configuração da API</param>
        /// <returns>Texto vazio, caso a conta esteja ativa; caso contrário, a mensagem com o motivo.</returns>
        /// <exception cref="Exception">Quando ocorre erro ao validar o status da conta.</exception>
        public string ExecutarValidacaoContaAtiva(string conta, string accountId, bool consentimentoBTG = true, BTGPactualConfig configuracao = null)
        {
            try
            {
                StringBuilder msg = new StringBuilder();

                // The bearer token is the one cached for conta, so GerarNovosTokens or GerarTokens
                // must have filled it beforehand.
                var config = GetConfigPadraoCobranca(conta);

                CertificadoCSR.SetaProtocolosSeguranca();

                var client = new RestClient("https://api.empresas.btgpactual.com/v1/accounts/{accountId}".Replace("{accountId}", accountId));
                client.Timeout = -1;
                var request = new RestRequest(Method.GET);
                request.AddHeader("Authorization", "Bearer " + config.AccessToken);
                request.AddHeader("accept", "application/json");
                var response = client.Execute(request);

                // VERIFICAR STATUS HTTP
                int statusCode = (int)response.StatusCode;

                // Only 401 and 403 are reported by status code. Any other failure falls through to
                // parsing; for example, a 500 with an HTML body fails JObject.Parse, status
                // becomes null and the missing-status message is returned.
                if (statusCode == 401)
                {
                    msg.Append("Erro 401 - Acesso não autorizado. Verifique suas credenciais e tente novamente.");
                    return msg.ToString();
                }
                else if (statusCode == 403)
                {
                    msg.Append("Erro 403 - Acesso negado. Você não tem permissão para acessar este recurso.");
                    return msg.ToString();
                }


                string status = string.Empty;

                try
                {
                    // Upper-casing makes the comparisons below ignore case, so "active" passes as
                    // ACTIVE. A body that is not a JSON object, or that lacks status, yields null.
                    status = JObject.Parse(response.Content)["status"]?.ToString()?.ToUpper();
                }
                catch (Exception)
                {
                    status = null;
                }

                // Verifica se o JSON foi lido com sucesso e se o campo 'status' está presente
                if (string.IsNullOrEmpty(status))
                {
                    msg.Append("O status da conta não foi retornado ou está inválido. Realize o consentimento novamente e tente validar.");
                    return msg.ToString();
                }

                if (status == "ACTIVE")
                {
                    return string.Empty;
                }
                else
                {
                    //Caso o método esteja sendo usado para validar a conta.
                    if (consentimentoBTG)
                    {
                        // During consent the bank's reason is wrapped in a pending-registration
                        // notice; otherwise only the status text is returned.
                        msg.Append($"Não foi possível completar o consentimento. Foi identificada pendência cadastral em sua conta BTG Pactual. Pedimos, por gentileza, que procure o gerente de sua conta para maiores informações.\n" +
                                   $"Retorno Banco: \n {ObterMensagemStatusConta(status)}");
                    }
                    else
                    {
                        msg.Append(ObterMensagemStatusConta(status));
                    }

                    return msg.ToString();
                }
            }
            catch (Exception ex)
            {
                // Any thrown failure, including one from GetConfigPadraoCobranca, is wrapped with
                // the original as inner. Account problems are returned as text instead of thrown.
                throw new Exception("Erro ao validar status da conta: " + ex.Message, ex);
            }

        }

        /// <summary>
        /// Gta a mensagem de acordo com o status fornecido pela api do btg.
        /// </summary>
        /// <param name="status">Status da conta fornecido pela api.</param>
        /// <returns>Mensagem referente ao status.</returns>
        private string ObterMensagemStatusConta(string status)
        {
            // Maps upper-case status codes to fixed messages. Any other value, such as a status
            // not listed, gets the generic unrecognized-status text. ACTIVE never arrives here
            // from ExecutarValidacaoContaAtiva.
            switch (status)
            {
                case "PARTIAL_BLOCK":
                    return "A conta está parcialmente bloqueada. Algumas operações podem estar restritas.";
                case "TOTAL_BLOCK":
                    return "A conta está totalmente bloqueada. Nenhuma operação está permitida no momento.";
                case "INACTIVE":
                    return "A conta está inativa. Entre em contato com o suporte para mais informações.";
                case "CLOSED":
                    return "A conta foi encerrada e não pode mais ser utilizada.";
                case "CLOSING":
                    return "A conta está em processo de encerramento. Algumas funcionalidades podem estar limitadas.";
                default:
                    return "Status da conta não reconhecido. Verifique os dados e tente novamente.";
            }
        }

        /// <summary>
        /// Returns a new array of the cached entries; adding or replacing list entries afterwards
        /// does not change it.
        /// </summary>
        public override IIntegracaoConfig[] GetItensIntegracaoConfig()
        {
            return ListaPadraoCobrancaConfig.ToArray();
        }

        /// <summary>
        /// Uses an as cast, so a T that the config wrapper is not yields null rather than an
        /// exception.
        /// </summary>
        public override T GetItemIntegracaoConfigPersonalizado<T>(string conta)
        {
            return GetConfigPadraoCobranca(conta) as T;
        }

        /// <summary>
        /// Same lookup and as cast as GetItemIntegracaoConfigPersonalizado, so an unmatched T
        /// yields null.
        /// </summary>
        public override T ObterEscopos<T>(string conta)
        {
            return GetConfigPadraoCobranca(conta) as T;
        }

        /// <summary>
        /// Refreshes the tokens for conta with the stored refresh token, saves the config, then
        /// reloads the shared cache for that integration. The guard rejects configs whose
        /// integration number is zero or negative.
        /// </summary>
        public bool GerarNovosTokens(bool ambienteProducao, string conta)
        {
            var configPadrao = GetConfigPadraoCobranca(conta);
            try
            {
                if (configPadrao.NumInt_intc <= 0)
                {
                    throw new InvalidOperationException("Não foi feito o consentimento para essa configuração. Por favor realizar o consentimento em: Configuração de integrações > Bancário.");
                }

                // .Result blocks; errors arrive wrapped in AggregateException and the catch
                // rethrows them.
                string task = CreateAccessToken(configPadrao).Result;
                if (task != null)
                {
                    TokenResponse param = JsonConvert.DeserializeObject<TokenResponse>(task);
                    configPadrao.AccessToken = param.access_token;
                    configPadrao.RefreshToken = param.refresh_token;
                    configPadrao.DataRefreshToken = DateTime.Now;
                    configPadrao.Expiracao = param.expires_in;
                    configPadrao.Scope = param.scope;
                    configPadrao.GravarConfiguracao();
                    // Reloading replaces the whole list from the database, which drops entries
                    // that the consent methods added only in memory.
                    CarregarPadraoCobrancaBanco(configPadrao.NumInt_intc);
                    return true;
                }
                return false;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Performs the same refresh, save and reload as GerarNovosTokens, but for a config the
        /// caller supplies and without the consent guard. The caller must therefore ensure it holds
        /// credentials and a refresh token.
        /// </summary>
        public bool GerarTokens(BTGPactualConfig configPadrao)
        {
            try
            {
                string task = CreateAccessToken(configPadrao).Result;
                if (task != null)
                {
                    TokenResponse param = JsonConvert.DeserializeObject<TokenResponse>(task);
                    configPadrao.AccessToken = param.access_token;
                    configPadrao.RefreshToken = param.refresh_token;
                    configPadrao.DataRefreshToken = DateTime.Now;
                    configPadrao.Expiracao = param.expires_in;
                    configPadrao.Scope = param.scope;
                    configPadrao.GravarConfiguracao();
                    CarregarPadraoCobrancaBanco(configPadrao.NumInt_intc);
                    return true;
                }
                return false;
            }
            catch (Exception e)
            {
                throw e;
            }
        }
        #endregion
    }
}

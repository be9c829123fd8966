using Talledex.UAU.Api.Client.Core.Enumeradores;
using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Interfaces.Infra.Criptografia;
using Talledex.UAU.Seguranca.Interfaces.UauAPIs;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.DocumentosDigitais.AssineOnline
{
    /// <summary>
    /// Essa classe cuida da integridade entre o UAU e a assine online.
    /// Sua funcionalidade é buscar as configurações do usuario e fazer suas validações.
    /// </summary>
    internal class ConfiguracaoAcesso : ApiBase
    {
        /// <summary>
        /// Intancia atual da classe<see cref="ConfiguracaoAcesso"/> 
        /// </summary>
        private static ConfiguracaoAcesso acesso;

        /// <summary>
        /// Cria a instancia atual da classe<see cref="ConfiguracaoAcesso"/> 
        /// </summary>
        /// <returns>Retorna a instancia da classe<see cref="ConfiguracaoAcesso"/>  preenchida</returns>
        public static ConfiguracaoAcesso CriarInstancia()
        {
            // The stored instance is created once per process from the stored settings and reused;
            // later changes to the settings are not picked up by it.
            if (acesso == null)
            {
                using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var documentosService = unitOfWork.NewService<IDocumentosDigitaisService>();
                    IIntegracao integracao = documentosService.ConsultarUltimaIntegracaoCadastrada(IntegracaoTipos.GetNome_int().AssineOnLine);
                    // If no integration is registered, an instance without settings is returned and
                    // not stored, so a later registration is still picked up.
                    if (integracao == null)
                        return new ConfiguracaoAcesso(new List<IIntegracaoConfig>(), null);
                    acesso = new ConfiguracaoAcesso(documentosService.ConsultarConfiguracao(integracao.Num_int).ToList(), integracao);
                }
            }
            return acesso;
        }

        /// <summary>
        /// Builds an instance that is not stored in the static field, for checking typed values
        /// without changing the shared instance.
        /// </summary>
        public static ConfiguracaoAcesso CriarValidacao(List<IIntegracaoConfig> integracaoConfigs)
        {
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var documentosService = unitOfWork.NewService<IDocumentosDigitaisService>();
                // The integration is only created in memory here and the unit of work is never
                // committed.
                IIntegracao integracao = documentosService.IntegracaoCreateNew(IntegracaoTipos.GetNome_int().AssineOnLine, "Validação");
                integracao.Ativo_int = true;
                return new ConfiguracaoAcesso(integracaoConfigs, integracao);
            }
        }

        /// <summary>
        /// Construtor da classe<see cref="ConfiguracaoAcesso"/> 
        /// </summary>
        /// <param name="integracaoConfigs">configurações da assine online</param>
        /// <param name="integracao">Configurações de integração</param>
        private ConfiguracaoAcesso(List<IIntegracaoConfig> integracaoConfigs, IIntegracao integracao)
            : base(string.Empty)
        {
            ConfiguracaoAssineOnLine = integracao;
            ItensConfiguracao = integracaoConfigs;

            // MinValue makes Expirou report true until a token is obtained.
            ExpiraEm = DateTime.MinValue;
            ConfiguracaoValida = false;

            UauApiUrl = string.Empty;
            UauApiUsuario = string.Empty;
            // Reads this system's API address and user only when an active API exists; otherwise
            // both stay empty.
            var configuracoesUAU = FabricaServicos.CriarInstanciaObjeto<IConfiguracao>();
            UauApiAtivo = configuracoesUAU.ExisteUauApiAtiva();
            if (UauApiAtivo)
            {
                UauApiUrl = configuracoesUAU.ConsultarEnderecoUrlApi();
                UauApiUsuario = configuracoesUAU.ConsultarUsuarioApi();
            }
        }

        /// <summary>
        /// Hora que o token da API expira.
        /// </summary>
        private DateTime ExpiraEm { get; set; }

        /// <summary>
        /// Verifica se o tempo atual é maior que a hora de expiração do token.
        /// </summary>
        /// <returns><c>true</c> se o tempo atual é maior que a hora de expiração do token.;<c>false</c> se o tempo atual não é maior que a hora de expiração do token.</returns>
        public bool Expirou()
        {
            // Treats the token as expired 15 minutes early. Compares local time with ExpiraEm, which
            // is set from local time; for example, with expires_in of 3600 issued at 10:00 local
            // time, ExpiraEm is 11:00 local.
            return DateTime.Now.AddMinutes(15) > ExpiraEm;
        }

        /// <summary>
        /// Retorna o usu'ario para acesso as APIS do UAU
        /// </summary>
        public string UauApiUsuario { get; private set; }

        /// <summary>
        /// Retorna a URL do UAU para acesso as APIS do UAU
        /// </summary>
        public string UauApiUrl { get; private set; }

        public bool UauApiAtivo { get; set; }

        /// <summary>
        /// Retorna a resposta do token de acesso obtido na Assine Online.
        /// </summary>
        public RespostaToken Oauth { get; private set; }

        /// <summary>
        /// Retorna as mensagens de erros do token/group retornadas pela Assine Online.
        /// </summary>
        public RespostaError Erros { get; private set; }

        /// <summary>
        /// Indica se a configuração de acesso a Assine Online é válida.
        /// </summary>
        public bool ConfiguracaoValida { get; private set; }

        /// <summary>
        /// Itens de configuração da integração.
        /// </summary>
        public List<IIntegracaoConfig> ItensConfiguracao { get; }

        /// <summary>
        /// Integração da Assine Online.
        /// </summary>
        public IIntegracao ConfiguracaoAssineOnLine { get; private set; }

        /// <summary>
        /// Retorna o token de acessso para autorizar as requisições.
        /// </summary>
        public string TokenAutorizacao
        {
            get
            {
                // Throws if no token was obtained yet, because Oauth is null.
                return $"{Oauth.token_type} {Oauth.access_token}";
            }
        }

        /// <summary>
        /// Realiza o processo de validação de acesso a Assine Online.
        /// </summary>
        public void ObterTokeAcesso()
        {
            // A null integration makes the configuration invalid without any request being made.
            if (ConfiguracaoAssineOnLine == null)
            {
                ConfiguracaoValida = false;
                return;
            }

            // FirstOrDefault followed by Valor_intc throws when the key is missing; that throw
            // happens outside the try block below.
            var usuario = ItensConfiguracao.Where(x => x.Configuracao_intc == Constantes.KEY_username)
                .FirstOrDefault().Valor_intc;

            var senha = DesCriptografar(
                ItensConfiguracao.Where(x => x.Configuracao_intc == Constantes.KEY_password)
                .FirstOrDefault().Valor_intc);


            ApiMethodRoute api = CreateApiMetodoObterToken();
            var apiParamentros = CreateApiParametrosObterToken(usuario, senha);

            var response = ExecutarRequest(api, apiParamentros);
            try
            {
                if (response.ExecucaoSucesso)
                {
                    // Expiry is counted from the local time the response arrived, not from when
                    // the request was sent.
                    ExpiraEm = DateTime.Now;
                    Oauth = response.DeserializarResposta<RespostaToken>();
                    DefinirHoraExpiracao(Oauth.expires_in);
                    ConfiguracaoValida = true;
                }
                else
                {
                    Erros = response.DeserializarResposta<RespostaError>();
                    ExpiraEm = DateTime.MinValue;
                    ConfiguracaoValida = false;
                }
            }
            catch (Exception ex)
            {
                ExpiraEm = DateTime.MinValue;
                ConfiguracaoValida = false;
                Erros = new RespostaError(ex);
            }
        }

        private void DefinirHoraExpiracao(string valor)
        {
            int expires = 0;
            // A missing or non-numeric expires_in leaves ExpiraEm at the current time, so Expirou
            // reports true straight away.
            if (string.IsNullOrEmpty(valor) || !int.TryParse(valor, out expires))
                return;

            ExpiraEm = ExpiraEm.AddSeconds(expires);
        }

        /// <summary>
        /// cria a api Obter Tocken
        /// </summary>
        private ApiMethodRoute CreateApiMetodoObterToken()
        {
            Uri origin = new Uri(new Uri(Constantes.UrlAssineOnline), Constantes.URL_Token);
            // The token request is sent as a form-encoded POST of the fields from
            // CreateApiParametrosObterToken.
            return new ApiMethodRoute(TipoMetodo.POST, TipoContent.RequireFormUrlEncoded, origin.AbsoluteUri);
        }

        /// <summary>
        /// cria os parametros da api Obter Token
        /// </summary>
        /// <param name="usuario">No AssineOnLine o parametros é o proprio email</param>
        /// <param name="senha">No AssineOnLine o parametros é a senha cadastrada.</param>
        private ApiRequest CreateApiParametrosObterToken(string usuario, string senha)
        {
            ApiRequest api = new ApiRequest();
            api.AddValorDefault(new ObterToken()
            {
                grant_type = Constantes.KEY_grant_type,
                client_id = Constantes.KEY_client_id,
                client_secret = Constantes.KEY_client_secret,
                username = usuario,
                password = senha
            });
            return api;
        }

        /// <summary>
        /// Criptografa o texto informado usando a criptografia do UAU.
        /// </summary>
        /// <param name="value">Valor a ser criptografado.</param>
        /// <returns>Valor criptografado</returns>
        public static string EnCriptografar(string value)
        {
            return FabricaServicos.CriarInstanciaObjeto<IUAUCriptografia>().AlgorithmAes.Encriptografar(value);
        }

        /// <summary>
        /// Descriptografar o texto informado usando a criptografia do UAU.
        /// </summary>
        /// <param name="value">Valor a ser descriptografado.</param>
        /// <returns>Valor descriptografado</returns>
        public static string DesCriptografar(string value)
        {
            return FabricaServicos.CriarInstanciaObjeto<IUAUCriptografia>().AlgorithmAes.Descriptografar(value);
        }

        /// <summary>
        /// Cadastra o link de redirecionamento para callback na assine online.
        /// </summary>
        public void CadastrarWebhook(string UrlRedirecionamento)
        {
            var usuario = ItensConfiguracao.Where(x => x.Configuracao_intc == Constantes.KEY_username)
                .FirstOrDefault().Valor_intc;

            // The password is decrypted here, so ItensConfiguracao must hold it in encrypted form.
            var senha = DesCriptografar(
                ItensConfiguracao.Where(x => x.Configuracao_intc == Constantes.KEY_password)
                .FirstOrDefault().Valor_intc);

            // Requests a new token instead of using Oauth, so this works even when ObterTokeAcesso
            // failed.
            ApiMethodRoute api = CreateApiGerarToken();
            ApiRequest apiRequest = CreateApiParametrosObterToken(usuario, senha);
            var response = ExecutarRequest(api, apiRequest);
            try
            {
                if (response.ExecucaoSucesso)
                {
                    var respostaToken = response.DeserializarResposta<RespostaToken>();
                    string token = respostaToken.access_token;

                    api = CreateApiListarWebhook(token);
                    // The response is read as a list of existing webhooks; a non-zero total means
                    // the first one is updated and none are created.
                    RespListarWebhook listBusiness = ExecutarRequest(api, null).DeserializarResposta<RespListarWebhook>();

                    if (listBusiness != null)
                    {
                        // total_items is compared as the string "0", so any other text, including
                        // an empty string, takes the update path.
                        if (!listBusiness.total_items.Equals("0"))
                        {
                            api = CreateApiAtualizarWebhook(token, listBusiness._embedded.listBusiness[0].id, UrlRedirecionamento);
                            apiRequest = CreateApiParametrosAtualizarWebhook(UrlRedirecionamento);
                            // Only the update request passes true as a third argument; the create
                            // and list requests do not.
                            response = ExecutarRequest(api, apiRequest, true);

                        }
                        else
                        {
                            api = BuscarDadosDoUsuarioLogado(token);
                            RespBuscarInfoUser respBuscarInfoUser = ExecutarRequest(api, null).DeserializarResposta<RespBuscarInfoUser>();

                            if (respBuscarInfoUser != null)
                            {
                                api = CreateApiCriarWebhook(token);
                                // Uses the business unit of the first user returned; an empty user
                                // list makes indexing throw, which the catch records as an error.
                                apiRequest = CreateApiParametrosCriarWebhook(respBuscarInfoUser._embedded.user[0]._embedded.businessUnit.id, UrlRedirecionamento);
                                response = ExecutarRequest(api, apiRequest);
                            }
                            else
                            {
                                // When the user lookup returns nothing, response still holds the
                                // successful token response, so the check below does not overwrite
                                // this error.
                                ConfiguracaoValida = false;
                                Erros = new RespostaError(new Exception($"Informação do usuário não encontrada, verifique se o e-mail ''{usuario}'' existe na base de ''{(Constantes.ambienteDeHomologacao ? "Homologação -> https://hom.assine.online/" : "Produção -> https://app.assine.online/")}'' da Assine Online."));
                            }
                        }
                    }
                }

                // Only the last request made decides success here; the list and user-lookup calls
                // are not checked on their own.
                if (!response.ExecucaoSucesso)
                {
                    Erros = response.DeserializarResposta<RespostaError>();
                    ExpiraEm = DateTime.MinValue;
                    ConfiguracaoValida = false;
                }
            }
            catch (Exception ex)
            {
                ExpiraEm = DateTime.MinValue;
                ConfiguracaoValida = false;
                Erros = new RespostaError(ex);
            }
        }

        /// <summary>
        /// cria a api Obter Tocken
        /// </summary>
        private ApiMethodRoute CreateApiGerarToken()
        {
            Uri origin = new Uri(new Uri(Constantes.UrlAssineOnline), Constantes.URL_Token);
            // Same endpoint as CreateApiMetodoObterToken but with JSON headers added, although the
            // body type is still form-encoded.
            return new ApiMethodRoute(TipoMetodo.POST, TipoContent.RequireFormUrlEncoded, origin.AbsoluteUri)
            {
                HeaderParameter =
                    { { Constantes.API_HEADER_ContentType, "application/json" },
                      { Constantes.API_HEADER_Accept, "application/json" }}
            };
        }

        /// <summary>
        /// Cria a api de listar webhook
        /// </summary>
        /// <param name="token">Token de acesso da Assine Online.</param>
        private ApiMethodRoute CreateApiListarWebhook(string token)
        {
            Uri origin = new Uri(new Uri(Constantes.UrlAssineOnline), Constantes.URL_BusinessUnit);
            return new ApiMethodRoute(TipoMetodo.GET, TipoContent.RequireFormUrlEncoded, origin.AbsoluteUri)
            {
                HeaderParameter =
                {
                    { "Authorization", "Bearer " + token },
                    { Constantes.API_HEADER_ContentType, "application/json" },
                    { Constantes.API_HEADER_Accept, "application/json" }}
            };
        }

        /// <summary>
        /// cria os parametros da api Atualizar Webhook
        /// </summary>
        /// <param name="url">Url de redirecionamento do webhook.</param>
        private ApiRequest CreateApiParametrosAtualizarWebhook(string url)
        {
            ApiRequest api = new ApiRequest();
            api.AddValorDefault(new AtualizarWebhook()
            {
                url = url
            });
            return api;
        }

        /// <summary>
        /// Cria a api de Atualizar o Webhook
        /// </summary>
        /// <param name="token">Token de acesso da Assine Online.</param>
        /// <param name="id">Identificador do webhook cadastrado.</param>
        private ApiMethodRoute CreateApiAtualizarWebhook(string token, string id, string url)
        {
            // The webhook id is added as a path segment after the business-unit route.
            Uri origin = new Uri(new Uri(Constantes.UrlAssineOnline), Constantes.URL_BusinessUnit + "/" + id);
            return new ApiMethodRoute(TipoMetodo.PATCH, TipoContent.RequireFormUrlEncoded, origin.AbsoluteUri)
            {
                HeaderParameter =
                {
                    { "Authorization", "Bearer " + token },
                    { Constantes.API_HEADER_ContentType, "application/json" },
                    { Constantes.API_HEADER_Accept, "application/json" }},
            };
        }

        /// <summary>
        /// Cria os parametros da api Criar Webhook.
        /// </summary>
        private ApiRequest CreateApiParametrosCriarWebhook(string businessUnit, string url)
        {
            ApiRequest api = new ApiRequest();
            api.AddValorDefault(new CriarWebhook()
            {
                businessUnit = businessUnit,
                url = url,
            });
            return api;
        }

        /// <summary>
        /// Cria a api de Criar o Webhook
        /// </summary>
        /// <param name="token">Token de acesso da Assine Online.</param>
        private ApiMethodRoute CreateApiCriarWebhook(string token)
        {
            Uri origin = new Uri(new Uri(Constantes.UrlAssineOnline), Constantes.URL_BusinessUnit);

            return new ApiMethodRoute(TipoMetodo.POST, TipoContent.RequireFormUrlEncoded, origin.AbsoluteUri)
            {
                HeaderParameter =
                {
                    { "Authorization", "Bearer " + token },
                    { Constantes.API_HEADER_ContentType, "application/json" },
                    { Constantes.API_HEADER_Accept, "application/json" }},
            };
        }

        /// <summary>
        /// Cria a api que busca os dados do usuário logado.
        /// </summary>
        /// <param name="token">Token de acesso da Assine Online.</param>
        private ApiMethodRoute BuscarDadosDoUsuarioLogado(string token)
        {
            // Fixed absolute address with a $USER_ID placeholder that is sent as written; it does
            // not use the configured base address.
            Uri origin = new Uri("https://api-v1.assine.online/v1/user?filter[0][field]=id&filter[0][type]=eq&filter[0][value]=$USER_ID");

            return new ApiMethodRoute(TipoMetodo.GET, TipoContent.RequireFormUrlEncoded, origin.AbsoluteUri)
            {
                HeaderParameter =
                {
                    { "Authorization", "Bearer " + token }
                },
            };
        }
    }
}

/*
 * Obtains and holds DocuSign access for a list of integration configuration items. The constructor
 * reads the environment flag, requests an OAuth token using a signed JWT assertion, then fetches
 * the user info and picks an account. CriarInstancia keeps one static instance and replaces it
 * when none exists or Expirou returns true. The token feeds TokenAutorizacao, which the user-info
 * request itself sends, so the token must be fetched first. The chosen account supplies UserId and
 * BaseUri, and any missing configuration item or non-OK response throws.
 */
using Talledex.UAU.Api.Client.Core.Enumeradores;
using Talledex.UAU.Api.Client.Core.Interfaces.Classes;
using Talledex.UAU.Api.Client.Core.Interfaces.Enumerates;
using Talledex.UAU.Api.Client.Core.Servicos.Middlewares.LogevsMiddleware;
using Talledex.UAU.Api.Client.Core.Servicos.Middlewares.LogevsMiddleware.LogevsModels;
using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
using Talledex.UAU.DocumentosDigitais.DocuSign.Modelos;
using Talledex.UAU.DocumentosDigitais.Helpers;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using Dradevio.Utils;
using Dradevio.Utils.Classes;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.DocumentosDigitais.DocuSign
{
    internal class ConfiguracaoAcesso : ApiBase
    {
        /// <summary>
        /// Set by ObterTokeAcesso and read by TokenAutorizacao, so TokenAutorizacao fails until a
        /// token has been obtained.
        /// </summary>
        private OauthAccess Oauth { get; set; }
        private UserLogin InfoUser { get; set; }
        /// <summary>
        /// Set by GetUserInfo to the default account or the first one, and backs UserId and
        /// BaseUri.
        /// </summary>
        private Account AccountBase { get; set; }
        private DateTime ExpiraEm { get; set; }
        /// <summary>
        /// True once more than 15 minutes have passed since ExpiraEm: with ExpiraEm at 10:00 UTC, a
        /// call at 10:14 returns false and a call at 10:16 returns true.
        /// </summary>
        public bool Expirou()
        {
            return DateTime.UtcNow.AddMinutes(-15) > ExpiraEm;
        }
        /// <summary>
        /// Returns -1 when the list is null or empty, otherwise the NumInt_intc of the first item
        /// only.
        /// </summary>
        public int Num_int
        {
            get
            {
                if (ItensConfiguracao == null || ItensConfiguracao.Count == 0)
                {
                    return -1;
                }
                return ItensConfiguracao[0].NumInt_intc;
            }
        }

        /// <summary>
        /// Shared by every caller of CriarInstancia; the integrationConfigs passed on a reuse are
        /// ignored.
        /// </summary>
        private static ConfiguracaoAcesso acesso;
        /// <summary>
        /// If the constructor throws, the assignment never happens and the previous instance, if
        /// any, stays in the field.
        /// </summary>
        public static ConfiguracaoAcesso CriarInstancia(List<IIntegracaoConfig> integracaoConfigs)
        {
            if (acesso == null || acesso.Expirou())
            {
                acesso = new ConfiguracaoAcesso(integracaoConfigs);
            }
            return acesso;
        }

        public List<IIntegracaoConfig> ItensConfiguracao { get; }
        /// <summary>
        /// Joins the token type and the access token with a space, for example "Bearer" and "abc"
        /// give "Bearer abc".
        /// </summary>
        public string TokenAutorizacao
        {
            get
            {
                return Oauth.TokenType + " " + Oauth.AccessToken;
            }
        }
        public string UserId
        {
            get
            {
                return AccountBase.AccountId;
            }
        }
        /// <summary>
        /// Appends the "restapi" segment to the chosen account's base URI through
        /// SistemaHelpers.UriCombine.
        /// </summary>
        public string BaseUri
        {
            get
            {
                return SistemaHelpers.UriCombine(AccountBase.BaseUri, "restapi");
            }
        }
        public byte AmbienteProducao { get; set; }
        private ConfiguracaoAcesso(List<IIntegracaoConfig> integracaoConfigs) : base("")
        {
            ItensConfiguracao = integracaoConfigs;
            var ambienteTeste = ItensConfiguracao.Where(x => x.Configuracao_intc == Constantes.KEY_Ambiente).FirstOrDefault();
            // A missing item or an empty value gives 0, the value "0" gives 0, and any other
            // value, such as "1" or "x", gives 1. This flag selects the host through
            // Constantes.UrlDocuSign.
            AmbienteProducao = ambienteTeste == null || String.IsNullOrEmpty(ambienteTeste.Valor_intc) ? (byte)0 : ambienteTeste.Valor_intc == "0" ? (byte)0 : (byte)1;
            // Order matters: GetUserInfo builds its request with TokenAutorizacao, which reads
            // Oauth and so needs the token first.
            ObterTokeAcesso();
            GetUserInfo();
        }

        public void ObterTokeAcesso()
        {
            // Each lookup takes the first item with the matching key, so duplicate keys after the
            // first are ignored.
            var config = ItensConfiguracao.Where(x => x.Configuracao_intc == Constantes.KEY_PrivateKey).FirstOrDefault();
            if (config == null)
            {
                throw new Exception("Não existe uma configuração valida para usar a DocuSign. Verifique em Utilitarios -> Confirugação de integração -> Assinaturas Digitais.");
            }
            // The JWT audience is the service host with the scheme stripped. The signed assertion
            // is valid for 4 hours from now, so it is built right before the token request.
            var jwt = new JWTDocuSign(Constantes.UrlDocuSign(AmbienteProducao).Replace("https://", string.Empty).Replace("http://", string.Empty), config.Valor_intc, expiraEmHoras: 4, scopoAss: "signature impersonation");

            config = ItensConfiguracao.Where(x => x.Configuracao_intc == Constantes.KEY_IntegrationKey).FirstOrDefault();
            // A missing integration key or user name is reported with the configuration message.
            if (config == null)
            {
                throw new Exception("Não existe uma configuração valida para usar a DocuSign. Verifique em Utilitarios -> Confirugação de integração -> Assinaturas Digitais.");
            }
            jwt.IdCliente = config.Valor_intc;
            config = ItensConfiguracao.Where(x => x.Configuracao_intc == Constantes.KEY_UserName).FirstOrDefault();
            if (config == null)
            {
                throw new Exception("Não existe uma configuração valida para usar a DocuSign. Verifique em Utilitarios -> Confirugação de integração -> Assinaturas Digitais.");
            }
            jwt.NomeUsuario = config.Valor_intc;
            // The assertion is sent as the form body of a POST to the token URL. A non-OK status
            // throws with the response body appended.
            var token = jwt.GetTokenDocuSign().ToString();
            var request = CreateApiMetodoToken(token);
            SetEnderecoBase(null);
            var response = ExecutarRequest(request);
            if (response.StatusCode == HttpStatusCode.OK)
            {
                Oauth = response.DeserializarResposta<OauthAccess>();
            }
            else
            {
                throw new Exception("Não foi possível obter o token de autorização da DocuSign.\nIsso pode ter acontecido porque os dados fornecidos na configuração da Integração podem estar errados ou informados nos campos errados.\nQuando foi finalizado a configuração é necessário também realizar o consentimento, esse pode ser o motivo desse erro.\nVerifique o procedimento da configuração e tente novamente, ou entre em contato com o suporte para maiores informações.\nResultado não esperado = " + response.Resposta);
            }
        }
        private void GetUserInfo()
        {
            var request = CreateApiMetodoUserInfo();
            var response = ExecutarRequest(request);
            if (response.StatusCode == HttpStatusCode.OK)
            {
                InfoUser = response.DeserializarResposta<UserLogin>();
            }
            else
            {
                throw new Exception("Não foi possível obter as informações do usuário DocuSign, resultado não esperado = " + response.Resposta);
            }

            if (InfoUser.Accounts == null || InfoUser.Accounts.Count == 0)
            {
                throw new Exception("Todo o procedimento de conexão com a DocuSign, foi realizado com sucesso, porem não retornou nenhum usuário ativo. Veja nas configurações da Docusign se existe algum problema.");
            }
            // Matches IsDefault case-insensitively against "true" and falls back to the first
            // account when none matches. The empty-list check above keeps Accounts[0] in range.
            AccountBase = InfoUser.Accounts.Where(x => x.IsDefault.ToLower() == "true").FirstOrDefault();
            if (AccountBase == null)
            {
                AccountBase = InfoUser.Accounts[0];
            }
        }

        private ApiMethodRoute CreateApiMetodoToken(string token)
        {
            // Resolves URL_Token against the environment host using Uri's relative resolution. The
            // no-store and no-cache headers ask that the token response is not cached.
            var url = new Uri(new Uri(Constantes.UrlDocuSign(AmbienteProducao)), Constantes.URL_Token);
            var request = new ApiMethodRoute(TipoMetodo.Post, TipoContent.Form, url.AbsoluteUri)
            {
                HeaderParameter = { { "Cache-Control", "no-store" }, { "Pragma", "no-cache" } },
                BodyParameter = { { Constantes.BODY_caption_grandType, Constantes.BODY_value_grandType },
                                  { Constantes.BODY_caption_assertion, token }
                }
            };
            return request;
        }
        private ApiMethodRoute CreateApiMetodoUserInfo()
        {
            // Built after the token exists because the Authorization header is read from
            // TokenAutorizacao when this request is created.
            var url = new Uri(new Uri(Constantes.UrlDocuSign(AmbienteProducao)), Constantes.URL_UserInfo);
            var request = new ApiMethodRoute(TipoMetodo.Get, TipoContent.Json, url.AbsoluteUri)
            {
                HeaderParameter = {
                    { "Cache-Control", "no-store" },
                    { "Pragma", "no-cache" },
                    { Dradevio.Utils.Classes.Constantes.TAG_HEADER_AUTORIZATION, TokenAutorizacao }
                }
            };
            return request;
        }
    }
}

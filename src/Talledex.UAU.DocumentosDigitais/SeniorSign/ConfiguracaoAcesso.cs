/*
 * Keeps one process-wide Senior Sign login. CriarInstancia rebuilds the static instance only when
 * none exists or its token has expired; the rebuild loads stored settings through Configuracao,
 * which also sets the environment switch, then logs in with the stored user and password.
 * ObterTokenAcesso posts the credentials to the login route and parses the nested token JSON,
 * throwing on any non-200 status. Callers read TokenAutorizacaoFormatado for the authorization
 * value.
 */
using Talledex.UAU.Api.Client.Core.Enumeradores;
using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign
{
    public class ConfiguracaoAcesso : ApiBase
    {
        /// <summary>
        /// Shared by every caller in the process and replaced only inside CriarInstancia.
        /// </summary>
        static ConfiguracaoAcesso acesso;

        private TokenInfo Token { get; set; }
        private DateTime ExpiraEm { get; set; }
        private Configuracao Configuracao { get; set; }
        public IIntegracao ConfiguracaoSeniorXSign { get; private set; }
        public List<IIntegracaoConfig> ItensConfiguracao { get; }
        /// <summary>
        /// Returns null unless both parts are present; for example TokenType "Bearer" and
        /// AccessToken "abc" give "Bearer abc".
        /// </summary>
        public string TokenAutorizacaoFormatado
        {
            get
            {
                if (Token == null || String.IsNullOrEmpty(Token.AccessToken) || String.IsNullOrEmpty(Token.TokenType))
                    return null;

                return Token.TokenType + " " + Token.AccessToken;
            }
        }
        public static ConfiguracaoAcesso CriarInstancia()
        {
            Configuracao configuracao = new Configuracao();
            try
            {
                // An instance built without configuration rows never logs in, so its ExpiraEm
                // stays DateTime.MinValue, Expirou returns true and the next call rebuilds it.
                if (acesso == null || acesso.Expirou())
                {
                    using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                    {
                        var service = unit.NewService<IDocumentosDigitaisService>();
                        List<IIntegracaoConfig> lstConfiguracoes = configuracao.ConsultarConfiguracao().ToList();
                        IIntegracao lstConfiguracao = service.ConsultarUltimaIntegracaoCadastrada(IntegracaoTipos.GetNome_int().SeniorSign);
                        acesso = new ConfiguracaoAcesso(lstConfiguracoes, lstConfiguracao);
                    }
                }
            }
            catch (Exception)
            {
                // Any failure, such as a rejected stored login, returns null and leaves the
                // previously cached instance unchanged.
                return null;
            }

            return acesso;
        }
        /// <summary>
        /// Treats the token as expired once the current time is past ExpiraEm. ExpiraEm is set
        /// 6 h ahead of login, so renewal comes 6 h after the last login.
        /// </summary>
        public bool Expirou()
        {
            return DateTime.UtcNow > ExpiraEm;
        }
        public void ObterTokenAcesso(string usuario, string senha)
        {
            if (String.IsNullOrEmpty(usuario) || String.IsNullOrEmpty(senha))
                return;

            ApiRequest request = CreateApiParametrosObterToken(usuario, senha);
            ApiMethodRoute metodo = CreateApiMetodoObterToken();

            ApiResponse response = base.ExecutarRequest(metodo, request);

            // Only status 200 counts as success; any other status, including other 2xx codes,
            // throws.
            if ((int)response.StatusCode == 200)
            {
                Token token = response.DeserializarResposta<Token>();
                // The token arrives as escaped JSON text inside the response; every backslash is
                // removed before the second parse.
                Token = base.JsonDeserializar<TokenInfo>(token.JsonToken.Replace("\\", ""));
                // Uses UtcNow, matching the comparison in Expirou.
                ExpiraEm = DateTime.UtcNow.AddSeconds(21600);
            }
            else
            {
                throw new Exception("Não foi possível obter o token de autorização da Senior Sign." +
                    "\nIsso pode ter acontecido porque os dados fornecidos na configuração da Integração podem estar errados ou informados nos campos errados." +
                    "\nVerifique o procedimento da configuração e tente novamente, ou entre em contato com o suporte para maiores informações." +
                    "\nResultado não esperado: " + response.Resposta);
            }
        }

        private ConfiguracaoAcesso(List<IIntegracaoConfig> integracaoConfigs, IIntegracao integracao) : base("")
        {
            ConfiguracaoSeniorXSign = integracao;
            this.ItensConfiguracao = integracaoConfigs;

            // Logging in inside the constructor means a failed login throws out of CriarInstancia,
            // so no new instance is cached.
            if (this.ItensConfiguracao.Count > 0)
            {
                ObterTokenAcesso(this.ItensConfiguracao.FirstOrDefault(x => x.Configuracao_intc.Equals(Constantes.KEY_Username)).Valor_intc,
                                 this.ItensConfiguracao.FirstOrDefault(x => x.Configuracao_intc.Equals(Constantes.KEY_Password)).Valor_intc);
            }
        }

        private ApiMethodRoute CreateApiMetodoObterToken()
        {
            // The base is read at call time, so it follows the current switch. Its trailing slash
            // makes the route a child path, giving
            // ".../rest/platform/authentication/actions/login"; without the slash, "platform"
            // would be replaced.
            Uri url = new Uri(new Uri(Constantes.URL_Platform), Constantes.URL_Login);
            return new ApiMethodRoute(TipoMetodo.POST, TipoContent.Json, url.AbsoluteUri);
        }
        private ApiRequest CreateApiParametrosObterToken(string usuario, string senha)
        {
            ApiRequest result = new ApiRequest();
            UserLogin userLogin = new UserLogin() { Username = usuario, Password = senha };
            result.AddValorDefault(userLogin);
            return result;
        }
    }
}

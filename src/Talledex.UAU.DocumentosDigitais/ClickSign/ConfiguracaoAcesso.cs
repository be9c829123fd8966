/*
 * Loads or builds a ClickSign access configuration and obtains an OAuth token from the service.
 * obterConfiguracoesClickSign reads the latest stored integration with its rows, and
 * CriarValidacao wraps caller-supplied rows in a new, active, unsaved integration. Both then go
 * through the private constructor, which also records whether the UAU API is active and, if so,
 * its address and user. ObterTokeAcesso must be called before TokenAutorizacao is read: it posts
 * to the token route and fills Oauth, Erros, ExpiraEm and ConfiguracaoValida. Expirou then
 * compares the current time with the stored expiry.
 */
using Talledex.UAU.Api.Client.Core.Enumeradores;
using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;

using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Entity;

using Talledex.UAU.DocumentosDigitais.ClickSign.Modelos;

using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Interfaces.Infra.Criptografia;
using Talledex.UAU.Seguranca.Interfaces.UauAPIs;

using System;
using System.Collections.Generic;
using System.Linq;
using System.Security.Cryptography.X509Certificates;

namespace Talledex.UAU.DocumentosDigitais.ClickSign
{
    internal class ConfiguracaoAcesso : ApiBase
    {
        #region Campos 
        /// <summary>
        /// Holds the instance most recently built by obterConfiguracoesClickSign; CriarValidacao
        /// does not assign it.
        /// </summary>
        private static ConfiguracaoAcesso acesso;
        #endregion 
        #region Construtor
        /// <summary>
        /// Returns null when no ClickSign integration is registered; otherwise builds a new
        /// instance on every call.
        /// </summary>
        public static ConfiguracaoAcesso obterConfiguracoesClickSign()
        {
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IDocumentosDigitaisService service = unitOfWork.NewService<IDocumentosDigitaisService>();
                IIntegracao integracao = service.ConsultarUltimaIntegracaoCadastrada(IntegracaoTipos.GetNome_int().ClickSign);
                if (integracao == null)
                {
                    return null;
                }

                acesso = new ConfiguracaoAcesso(service.ConsultarConfiguracao(integracao.Num_int).ToList(), integracao);
                return acesso;
            }
        }

        public static ConfiguracaoAcesso CriarValidacao(List<IIntegracaoConfig> integracaoConfigs)
        {
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IDocumentosDigitaisService service = unitOfWork.NewService<IDocumentosDigitaisService>();
                // The integration is created only in memory to satisfy the constructor, and is
                // marked active so token retrieval is attempted.
                IIntegracao integracao = service.IntegracaoCreateNew(
                    IntegracaoTipos.GetNome_int().ClickSign, "Validação");

                integracao.Ativo_int = true;
                return new ConfiguracaoAcesso(integracaoConfigs, integracao);
            }
        }
        /// <summary>
        /// Starts every instance in the invalid, unexpired-at-MinValue state; only ObterTokeAcesso
        /// can make ConfiguracaoValida true.
        /// </summary>
        private ConfiguracaoAcesso(List<IIntegracaoConfig> integracaoConfigs, IIntegracao integracao) : base("")
        {
            this.ConfiguracaoClickSign = integracao;
            this.ItensConfiguracao = integracaoConfigs;
            this.ExpiraEm = DateTime.MinValue;
            this.ConfiguracaoValida = false;
            this.UauApiUrl = string.Empty;
            this.UauApiUsuario = string.Empty;

            // The API address and user are read only when an active UAU API exists, otherwise they
            // stay empty strings.
            IConfiguracao uauConfiguracao = FabricaServicos.CriarInstanciaObjeto<IConfiguracao>();
            this.UauApiAtivo = uauConfiguracao.ExisteUauApiAtiva();
            if (this.UauApiAtivo)
            {
                UauApiUrl = uauConfiguracao.ConsultarEnderecoUrlApi();
                UauApiUsuario = uauConfiguracao.ConsultarUsuarioApi();
            }
        }
        #endregion
        #region Propriedades
        private DateTime ExpiraEm { get; set; }

        /// <summary>
        /// True once the current time is more than 15 minutes past ExpiraEm: with ExpiraEm at
        /// 10:00, the result is false at 10:14 and true at 10:16. With ExpiraEm left at MinValue it
        /// is always true.
        /// </summary>
        public bool Expirou()
        {
            return DateTime.UtcNow.AddMinutes(-15) > this.ExpiraEm;
        }

        public string UauApiUsuario { get; private set; }
        public string UauApiUrl { get; private set; }
        public bool UauApiAtivo { get; set; }
        public RespostaToken Oauth { get; private set; }
        public RespostaError Erros { get; private set; }
        public bool ConfiguracaoValida { get; private set; }

        /// <summary>
        ///     Itens de configuração referênte a integração de Clicksign.
        /// </summary>
        public List<IIntegracaoConfig> ItensConfiguracao { get; }

        /// <summary>
        ///     Configurações da integração (nome, descrição e se está ativo.
        /// </summary>
        public IIntegracao ConfiguracaoClickSign { get; private set; }

        /// <summary>
        /// Formats the Authorization value as type and token separated by a space, e.g. "Bearer
        /// abc"; Oauth is only set by a successful ObterTokeAcesso.
        /// </summary>
        public string TokenAutorizacao
        {
            get
            {
                return ($"{Oauth.token_type} {Oauth.access_token}");
            }
        }
        #endregion
        #region Metodos
        /// <summary>
        /// Leaves ConfiguracaoValida false and makes no request when the integration is missing or
        /// inactive.
        /// </summary>
        public void ObterTokeAcesso()
        {
            // Clicksign desativado.  
            if (this.ConfiguracaoClickSign == null || !this.ConfiguracaoClickSign.Ativo_int)
            {
                this.ConfiguracaoValida = false;
                return;
            }
            ApiMethodRoute apiMethodRoute = null;
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IDocumentosDigitaisService service = unitOfWork.NewService<IDocumentosDigitaisService>();
                IIntegracao integracao = service.ConsultarUltimaIntegracaoCadastrada(IntegracaoTipos.GetNome_int().ClickSign);
                var itensConfiguracao = service.ConsultarConfiguracao(integracao.Num_int).ToList();
                apiMethodRoute = this.CreateApiMetodoAddSignatario(itensConfiguracao);
            }

             
            ApiResponse resposta = this.ExecutarRequest(apiMethodRoute, (ApiRequest)null, false, (X509Certificate2)null);
            try
            {
                // On success, ExpiraEm is first set to the moment of the response so
                // DefinirHoraExpiracao can add the token lifetime to it.
                if (resposta.ExecucaoSucesso)
                {
                    ExpiraEm = DateTime.Now;
                    this.Oauth = resposta.DeserializarResposta<RespostaToken>();
                    this.DefinirHoraExpiracao(this.Oauth.expires_in);
                    this.ConfiguracaoValida = true;
                }
                else
                {
                    // On an error response, the error body is kept in Erros and the expiry is
                    // reset so Expirou reports true.
                    this.Erros = resposta.DeserializarResposta<RespostaError>();
                    this.ExpiraEm = DateTime.MinValue;
                    this.ConfiguracaoValida = false;
                }
            }
            catch (Exception err)
            {
                // A deserialization failure is treated like a rejected token, with the exception
                // wrapped as the error.
                this.ExpiraEm = DateTime.MinValue;
                this.ConfiguracaoValida = false;
                this.Erros = new RespostaError(err);
            }
        }

        /// <summary>
        /// Adds the token lifetime in seconds to ExpiraEm, e.g. "3600" puts the expiry one hour
        /// after the response; an empty or non-integer value leaves ExpiraEm at the response time.
        /// </summary>
        private void DefinirHoraExpiracao(string valor)
        {
            int value = 0;
            if (string.IsNullOrEmpty(valor) || !int.TryParse(valor, out value))
            {
                return;
            }

            this.ExpiraEm = this.ExpiraEm.AddSeconds(value);
        }

        /// <summary>
        /// Encryption and decryption both use the AES algorithm of the injected UAU cryptography
        /// service, so values stored with one are read back with the other.
        /// </summary>
        public static string EnCriptografar(string value)
        {
            return FabricaServicos.CriarInstanciaObjeto<IUAUCriptografia>().AlgorithmAes.Encriptografar(value);
        }

        public static string DesCriptografar(string value)
        {
            return FabricaServicos.CriarInstanciaObjeto<IUAUCriptografia>().AlgorithmAes.Descriptografar(value);
        }

        /// <summary>
        /// Builds the POST route to the token endpoint: the base address chosen by the UrlProducao
        /// flag, plus the query produced from URL_Token and the stored token.
        /// </summary>
        private ApiMethodRoute CreateApiMetodoAddSignatario(List<IIntegracaoConfig> config)
        {
            // The literals must match Constantes.KEY_token and KEY_urlProducao, which name the
            // rows saved by Configuracao; renaming one side breaks this lookup.
            IIntegracaoConfig token = config.Where(x => x.Configuracao_intc == "access_token").FirstOrDefault();
            var secret = config.Where(x => x.Configuracao_intc == "UrlProducao").FirstOrDefault();
            // The flag value in the row is replaced by the base address itself: "0" selects the
            // test address and any other value selects production.
            if (secret.Valor_intc.Equals("0"))
            {
                secret.Valor_intc = Constantes.URL_Teste;
            }
            else
            {
                secret.Valor_intc = Constantes.URL_Producao;
            }
            string parametros = string.Empty;
            // Because the relative part starts with "?", Uri resolution keeps the base path and
            // only replaces the query string.
            parametros = $"{Constantes.URL_Token}{token.Valor_intc}";
            var endereco = new Uri(new Uri(secret.Valor_intc), parametros);
            var apiMethodRoute = new ApiMethodRoute(TipoMetodo.POST, TipoContent.Json, endereco.AbsoluteUri);

            return apiMethodRoute;
        }
        #endregion
    }
}

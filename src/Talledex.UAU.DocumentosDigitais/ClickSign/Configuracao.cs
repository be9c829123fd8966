/*
 * Stores, clears and reads the ClickSign integration settings, and checks a token and secret
 * against the service. Each database method opens its own SQL unit of work, finds the most
 * recently registered ClickSign integration and reads or writes its key/value rows under the keys
 * in Constantes (token, HMAC and the production/test flag). Writing methods call Begin only after
 * their reads and Commit after the save. Credential checking builds unsaved rows and hands them to
 * ConfiguracaoAcesso, which requests an access token; a failure is reported through the Executando
 * event.
 */
using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;

using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Entity;

using Talledex.UAU.DocumentosDigitais.Helpers;
using Talledex.UAU.DocumentosDigitais.Interfaces.ClickSign;

using static Talledex.UAU.Helpers.Sistema.UAUInfra;

using Talledex.UAU.Injector.Clientes;

using static Talledex.UAU.Repositorio.Integracao;


using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.DocumentosDigitais.ClickSign
{
    public class Configuracao : ApiBase, IConfiguracao
    {
        #region Propriedades

        /// <summary>
        /// These expose the Constantes key names through IConfiguracao, so callers can find rows in
        /// the list returned by ConsultarConfiguracao without reaching the internal Constantes
        /// class.
        /// </summary>
        public string KEY_token => Constantes.KEY_token;
        public string KEY_hmac => Constantes.KEY_hmac;
        public string KEY_urlProducao => Constantes.KEY_urlProducao;
        #endregion

        #region Eventos

        /// <summary>
        /// In this class the event is raised only by VerificarUsuarioESenha, and only when the
        /// credentials are rejected.
        /// </summary>
        public event DocumentosDigitaisEventHandler Executando;

        #endregion

        #region Construtor

        public Configuracao() : base("")
        {
        }

        #endregion

        #region Metodos


        /// <summary>
        /// Upserts the integration record and its three configuration rows in one unit of work and
        /// returns true once the commit completes; an exception from the service escapes instead of
        /// returning false.
        /// </summary>
        public bool GravarConfiguracao(string token, string hmac, byte urlProTest, byte ativo)
        {
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IDocumentosDigitaisService service = unitOfWork.NewService<IDocumentosDigitaisService>();

                // When several ClickSign integrations exist, only the latest one is updated, so
                // repeated saves keep editing the same record.
                IIntegracao integracao = service.ConsultarUltimaIntegracaoCadastrada(IntegracaoTipos.GetNome_int().ClickSign);
                if (integracao == null)
                {
                    integracao = service.IntegracaoCreateNew(IntegracaoTipos.GetNome_int().ClickSign, Constantes.TAG_DescricaoClickSign);
                }
                else
                {
                    // Audit fields are set only on an existing record; a new one is created with a
                    // fixed description instead.
                    integracao.DataAlt_int = System.DateTime.Now;
                    integracao.UsrAlt_int = ContextoSeguranca.UsuarioUAU;
                }
                // Only the byte 1 activates the integration; 0 or any other value stores it as
                // inactive.
                integracao.Ativo_int = ativo == 1 ? true : false;

                // The transaction begins after the integration lookup, so it covers the
                // configuration read and the final save.
                unitOfWork.Begin();

                /// Segunda parte das opções de configuração.
                List<IIntegracaoConfig> configuracoes = service.ConsultarConfiguracao(integracao.Num_int).ToList();
                if (configuracoes == null)
                {
                    configuracoes = new List<IIntegracaoConfig>();
                }
                // Each key is looked up by exact name: a matching row is updated in place,
                // otherwise a new row bound to integracao.Num_int is appended, so a key never gets
                // a second row from this method.
                int indexConfiguracao = configuracoes.FindIndex(x => x.Configuracao_intc == Constantes.KEY_token);
                if (indexConfiguracao > -1)
                {
                    configuracoes[indexConfiguracao].Valor_intc = token;
                }
                else
                {
                    configuracoes.Add(service.IntegracaoConfigCreateNew(integracao.Num_int, Constantes.KEY_token, token));
                }

                indexConfiguracao = configuracoes.FindIndex(x => x.Configuracao_intc == Constantes.KEY_hmac);
                if (indexConfiguracao > -1)
                {
                    configuracoes[indexConfiguracao].Valor_intc = hmac;
                }
                else
                {
                    configuracoes.Add(service.IntegracaoConfigCreateNew(integracao.Num_int, Constantes.KEY_hmac, hmac));
                }

                indexConfiguracao = configuracoes.FindIndex(x => x.Configuracao_intc == Constantes.KEY_urlProducao);
                if (indexConfiguracao > -1)
                {
                    // The flag is stored as its decimal text, e.g. 0 becomes "0", which
                    // ConfiguracaoAcesso maps to the test address and anything else to production.
                    configuracoes[indexConfiguracao].Valor_intc = urlProTest.ToString();
                }
                else
                {
                    configuracoes.Add(service.IntegracaoConfigCreateNew(integracao.Num_int, Constantes.KEY_urlProducao, urlProTest.ToString()));
                }

                // Termino segunda parte das opções de configuração.

                service.GravarIntegracaoConfiguracao(integracao, configuracoes.ToArray());

                // Commit runs only after GravarIntegracaoConfiguracao returns, so a failure while
                // saving leaves the unit of work uncommitted when it is disposed.
                unitOfWork.Commit();

                return true;
            }
        }

        /// <summary>
        /// Blanks the three known values but keeps their rows; it returns false without opening a
        /// transaction when there is no integration or it has no rows.
        /// </summary>
        public bool LimparConfiguracao()
        {
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IDocumentosDigitaisService service = unitOfWork.NewService<IDocumentosDigitaisService>();

                IIntegracao integracao = service.ConsultarUltimaIntegracaoCadastrada(IntegracaoTipos.GetNome_int().ClickSign);

                if (integracao == null)
                {
                    return false;
                }

                List<IIntegracaoConfig> configuracoes = service.ConsultarConfiguracao(integracao.Num_int).ToList();
                if (configuracoes == null || !configuracoes.Any())
                {
                    return false;
                }

                unitOfWork.Begin();

                // A key with no row is skipped by LimparValorConfiguracao, so a partial
                // configuration is cleared without adding rows.
                this.LimparValorConfiguracao(configuracoes, Constantes.KEY_token);
                this.LimparValorConfiguracao(configuracoes, Constantes.KEY_hmac);
                this.LimparValorConfiguracao(configuracoes, Constantes.KEY_urlProducao);

                // Only the configuration rows are saved here; the integration record, including
                // Ativo_int, is left unchanged.
                service.GravarConfiguracao(configuracoes.ToArray());

                unitOfWork.Commit();

                return true;
            }
        }
        private void LimparValorConfiguracao(List<IIntegracaoConfig> configuracoes, string chave)
        {
            // Only the first row with the key is blanked; any later duplicates keep their values.
            IIntegracaoConfig item = configuracoes.FirstOrDefault(c => c.Configuracao_intc == chave);
            if (item != null)
            {
                item.Valor_intc = string.Empty;
            }
        }

        /// <summary>
        /// Builds the absolute address of the envelope-status endpoint on the UAU API, or an empty
        /// string when no API address is configured.
        /// </summary>
        public string BuscarUrlRedirecionamento()
        {
            string uauEnderecoApi = FabricaServicos.CriarInstanciaObjeto<Seguranca.Interfaces.UauAPIs.IConfiguracao>().ConsultarEnderecoUrlApi();
            if (string.IsNullOrEmpty(uauEnderecoApi))
            {
                return string.Empty;
            }
            // This follows relative Uri resolution: a base path ending in "/app" loses the "app"
            // segment, while "/app/" keeps it before the appended path.
            System.Uri url = new System.Uri(new System.Uri(uauEnderecoApi), Constantes.URL_APIUAU);
            return url.AbsoluteUri;
        }

        /// <summary>
        /// Returns the rows of the latest ClickSign integration; when none is registered it falls
        /// back to the overload that queries by the integration type name.
        /// </summary>
        public List<IIntegracaoConfig> ConsultarConfiguracao()
        {
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IDocumentosDigitaisService service = unitOfWork.NewService<IDocumentosDigitaisService>();
                IIntegracao integracao = service.ConsultarUltimaIntegracaoCadastrada(IntegracaoTipos.GetNome_int().ClickSign);
                if (integracao != null)
                {
                    return service.ConsultarConfiguracao(integracao.Num_int).ToList();
                }

                return service.ConsultarConfiguracao(IntegracaoTipos.GetNome_int().ClickSign).ToList();
            }
        }

        /// <summary>
        /// Checks credentials without saving them: the user value goes in as the token and the
        /// password is encrypted as the HMAC, both in rows with integration number 0.
        /// </summary>
        public bool VerificarUsuarioESenha(string usuario, string senha)
        {
            List<IIntegracaoConfig> configuracoes = new List<IIntegracaoConfig>();
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IDocumentosDigitaisService service = unitOfWork.NewService<IDocumentosDigitaisService>();
                configuracoes.Add(service.IntegracaoConfigCreateNew(0, Constantes.KEY_token, usuario));
                configuracoes.Add(service.IntegracaoConfigCreateNew(0, Constantes.KEY_hmac, ConfiguracaoAcesso.EnCriptografar(senha)));
            }
            // CriarValidacao wraps the rows in a new, active, unsaved integration, so
            // ObterTokeAcesso does not stop at its disabled-integration check.
            ConfiguracaoAcesso configuracao = ConfiguracaoAcesso.CriarValidacao(configuracoes);
            configuracao.ObterTokeAcesso();
            // On rejection, subscribers receive false and the detail text of the error returned by
            // ClickSign.
            if (!configuracao.ConfiguracaoValida)
            {
                this.OnExecutando(false, configuracao.Erros.detail);
            }
            return configuracao.ConfiguracaoValida;
        }

        #endregion

        #region PropriedadesDaInterfaceIIntegracao

        /// <summary>
        /// The name comes from the repository's integration key for ClickSign, not from the
        /// description stored when a record is created.
        /// </summary>
        public string NomeIntegracao { get { return Constantes.TAG_NomeClickSign; } }

        #endregion
        /// <summary>
        /// The null-conditional call makes raising the event a no-op when nobody has subscribed.
        /// </summary>
        private void OnExecutando(bool sucesso, string mensagem = "")
        {
            Executando?.Invoke(this, new DocumentosDigitaisEventArgs(sucesso, mensagem));
        }
    }
}

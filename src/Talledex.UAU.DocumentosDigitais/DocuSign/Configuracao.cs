/*
 * Manages the stored DocuSign integration record and its key/value settings through
 * IDocumentosDigitaisService, and builds the consent and redirect URLs. Each public data method
 * opens its own SQL unit of work, reads the latest DocuSign integration with
 * ConsultarUltimaIntegracaoCadastrada, and wraps only its writes in Begin/Commit.
 * RealizarConsentimento branches on whether that integration exists. With none, it goes to
 * GerarNovoConsentimento, which creates the integration plus a single KEY_Code setting; otherwise
 * AtualizarConsentimento rewrites the existing KEY_Code row. GravarConfiguracao upserts settings
 * by key, and LimparConfiguracao blanks the credential keys while keeping the rows.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Threading.Tasks;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.DocumentosDigitais.Helpers;
using Talledex.UAU.DocumentosDigitais.Interfaces.DocuSign;
using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Helpers.Sistema;

namespace Talledex.UAU.DocumentosDigitais.DocuSign
{
    public class Configuracao : ApiBase, IConfiguracao
    {
        public Configuracao() : base("")
        {
        }

        /// <summary>
        /// These properties only return Constantes values; they are the same setting names that
        /// LimparConfiguracao, AtualizarConsentimento and GravarConfiguracao (for Ativo) compare
        /// with Configuracao_intc.
        /// </summary>
        public string KeyCode { get { return Constantes.KEY_Code; } }

        public string KEYIntegrationKey { get { return Constantes.KEY_IntegrationKey; } }

        public string KEYPrivateKey { get { return Constantes.KEY_PrivateKey; } }

        public string KEYPublicKey { get { return Constantes.KEY_PublicKey; } }

        public string KEYUserName { get { return Constantes.KEY_UserName; } }

        public string KEYRemetente { get { return Constantes.KEY_Remetente; } }

        public string KEYAmbiente { get { return Constantes.KEY_Ambiente; } }

        public string NomeIntegracao { get { return Constantes.TAG_NomeDocuSign; } }

        public string Ativo { get { return Constantes.Ativo; } }

        /// <summary>
        /// Fills the integration key and redirect URL into the Constantes.URL_Consentimento format
        /// and resolves the result against the base address chosen by ambienteProducao. Resolution
        /// follows System.Uri rules: a base without a trailing slash loses its last path segment,
        /// and a relative part beginning with '/' replaces the base path entirely.
        /// </summary>
        public string BuscarUrlConsentimento(string urlRedirecionamento, string integrationKey, string privateKey, byte ambienteProducao)
        {
            StringBuilder parametros = new StringBuilder();
            parametros.AppendFormat(Constantes.URL_Consentimento, integrationKey, urlRedirecionamento);

            System.Uri url = new System.Uri(new System.Uri(Constantes.UrlDocuSign(ambienteProducao)), parametros.ToString());

            return url.AbsoluteUri;
        }


        /// <summary>
        /// Builds the redirect target from the API address returned by the security IConfiguracao
        /// service; a null or empty address yields an empty string instead of reaching the Uri
        /// constructor, which would throw.
        /// </summary>
        public string BuscarUrlRedirecionamento()
        {
            var url = FabricaServicos.CriarInstanciaObjeto<Talledex.UAU.Seguranca.Interfaces.UauAPIs.IConfiguracao>().ConsultarEnderecoUrlApi();
            if (String.IsNullOrEmpty(url))
                return string.Empty;

            // The same System.Uri resolution rules as in BuscarUrlConsentimento apply to the
            // configured API address.
            System.Uri myUrl = new Uri(new Uri(url), Constantes.URL_Consentimento_APIUAU);

            return myUrl.AbsoluteUri;
        }

        /// <summary>
        /// Returns the latest registered DocuSign integration; RealizarConsentimento treats null as
        /// meaning none exists yet. The unit of work is disposed before the caller uses the
        /// returned entity.
        /// </summary>
        public Dal.Interfaces.Entity.IIntegracao ConsultarIntegracao()
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var reps = uow.NewService<IDocumentosDigitaisService>();
                return reps.ConsultarUltimaIntegracaoCadastrada(IntegracaoTipos.GetNome_int().DocuSign);
            }
        }

        /// <summary>
        /// Stores a DocuSign consent code. When an integration exists, the result depends on
        /// AtualizarConsentimento finding a KEY_Code row; a new integration is created only on the
        /// null branch, which always reports true.
        /// </summary>
        public bool RealizarConsentimento(string codeDocuSign)
        {
            var atual = ConsultarIntegracao();

            if (atual == null && !String.IsNullOrEmpty(codeDocuSign))
                return false;

            if (atual == null)
            {
                GerarNovoConsentimento(codeDocuSign);

                return true;
            }
            else
            {
                return AtualizarConsentimento(atual, codeDocuSign);
            }
        }

        /// <summary>
        /// Commit is reached only if every DesativarIntegracao call returns without throwing, so
        /// the deactivations share a single Begin/Commit.
        /// </summary>
        public void desativarDocumentosDigitaisAtivos()
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var reps = uow.NewService<IDocumentosDigitaisService>();

                uow.Begin();

                // Deactivation calls run one after another on the unit of work's one connection, and
                // each item is matched against just two other provider names; any other provider
                // stays active.
                foreach (var item in reps.ConsultarDocumentosDigitalAtivo())
                {
                    // DesativarIntegracao takes a provider name rather than the item, so two
                    // active items with the same name cause two calls for that name.
                    if (item.Nome_int == IntegracaoTipos.GetNome_int().ClickSign)
                        reps.DesativarIntegracao(IntegracaoTipos.GetNome_int().ClickSign);
                    else if (item.Nome_int == IntegracaoTipos.GetNome_int().AssineOnLine)
                    {
                        reps.DesativarIntegracao(IntegracaoTipos.GetNome_int().AssineOnLine);
                    }
                }

                uow.Commit();
            }
        }

        /// <summary>
        /// Reads the settings by the latest integration's number; with no integration, it falls
        /// back to the overload that looks settings up by the DocuSign name.
        /// </summary>
        public List<IIntegracaoConfig> ConsultarConfiguracao()
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var reps = uow.NewService<IDocumentosDigitaisService>();
                var antigaIntegracao = reps.ConsultarUltimaIntegracaoCadastrada(IntegracaoTipos.GetNome_int().DocuSign);

                if (antigaIntegracao != null)
                    return reps.ConsultarConfiguracao(antigaIntegracao.Num_int).ToList();
                else
                    return reps.ConsultarConfiguracao(IntegracaoTipos.GetNome_int().DocuSign).ToList();
            }
        }

        /// <summary>
        /// Upserts settings. itens must contain Constantes.Ativo, or the indexer throws
        /// KeyNotFoundException. Reads and in-memory changes happen before Begin, so only
        /// GravarIntegracaoConfiguracao runs inside the transaction. Returns true whenever no
        /// exception is thrown.
        /// </summary>
        public bool GravarConfiguracao(Dictionary<string, string> itens)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var reps = uow.NewService<IDocumentosDigitaisService>();
                var antigaIntegracao = reps.ConsultarUltimaIntegracaoCadastrada(IntegracaoTipos.GetNome_int().DocuSign);
                if (antigaIntegracao == null)
                {
                    // A newly built integration gets no DataAlt_int or UsrAlt_int here; those are
                    // set only on the update branch.
                    antigaIntegracao = reps.IntegracaoCreateNew(IntegracaoTipos.GetNome_int().DocuSign, Constantes.TAG_DescricaoDocuSign);
                }
                else
                {
                    antigaIntegracao.DataAlt_int = DateTime.Now;
                    antigaIntegracao.UsrAlt_int = Talledex.UAU.Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU;
                }
                // Only the exact string "1" marks the integration active; any other value, such as
                // "true" or "0", sets Ativo_int to false.
                antigaIntegracao.Ativo_int = (itens[Constantes.Ativo].Equals("1")) ? true : false;
                var atualConfig = reps.ConsultarConfiguracao(antigaIntegracao.Num_int).ToList();

                if (atualConfig == null)
                    atualConfig = new List<IIntegracaoConfig>();

                foreach (var key in itens.Keys)
                {
                    // Keys are matched case-sensitively against Configuracao_intc. For example,
                    // existing rows for keys A and B with itens holding A and C update A, append a
                    // new row for C, and pass B through unchanged.
                    int idx = atualConfig.FindIndex(x => x.Configuracao_intc == key);
                    if (idx > -1)
                    {
                        atualConfig[idx].Valor_intc = itens[key].ToString();
                    }
                    else
                    {
                        atualConfig.Add(reps.IntegracaoConfigCreateNew(antigaIntegracao.Num_int, key, itens[key].ToString()));
                    }

                }

                uow.Begin();
                reps.GravarIntegracaoConfiguracao(antigaIntegracao, atualConfig.ToArray());
                uow.Commit();

                return true;

            }
        }



        /// <summary>
        /// Blanks the six credential and sender values and writes "0" to the KEY_Ambiente entry,
        /// keeping every row. Listed keys with no row are skipped silently, and other settings,
        /// including Ativo, are untouched. Returns false without writing when there is no
        /// integration or it has no settings.
        /// </summary>
        public bool LimparConfiguracao()
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var reps = uow.NewService<IDocumentosDigitaisService>();
                var antigaIntegracao = reps.ConsultarUltimaIntegracaoCadastrada(IntegracaoTipos.GetNome_int().DocuSign);

                if (antigaIntegracao == null)
                    return false;

                var atualConfig = reps.ConsultarConfiguracao(antigaIntegracao.Num_int).ToList();

                if (atualConfig == null || !atualConfig.Any())
                    return false;

                uow.Begin();

                LimparValorConfiguracao(atualConfig, Constantes.KEY_Code);
                LimparValorConfiguracao(atualConfig, Constantes.KEY_IntegrationKey);
                LimparValorConfiguracao(atualConfig, Constantes.KEY_PrivateKey);
                LimparValorConfiguracao(atualConfig, Constantes.KEY_PublicKey);
                LimparValorConfiguracao(atualConfig, Constantes.KEY_UserName);
                LimparValorConfiguracao(atualConfig, Constantes.KEY_Remetente);

                AlterarParaAmbienteHomologacao(atualConfig, Constantes.KEY_Ambiente);

                reps.GravarConfiguracao(atualConfig.ToArray());
                uow.Commit();

                return true;
            }
        }

        /// <summary>
        /// Changes only the first row whose key matches exactly; further rows with the same key
        /// keep their values.
        /// </summary>
        private void LimparValorConfiguracao(List<IIntegracaoConfig> configuracoes, string chave)
        {
            var config = configuracoes.FirstOrDefault(c => c.Configuracao_intc == chave);
            if (config != null)
                config.Valor_intc = string.Empty;
        }

        /// <summary>
        /// Uses the same first-match rule as LimparValorConfiguracao, but writes the fixed value
        /// "0".
        /// </summary>
        private void AlterarParaAmbienteHomologacao(List<IIntegracaoConfig> configuracoes, string chave)
        {
            var config = configuracoes.FirstOrDefault(c => c.Configuracao_intc == chave);
            if (config != null)
                config.Valor_intc = "0";
        }

        /// <summary>
        /// Requires an existing KEY_Code row; without one it returns false and writes nothing. Only
        /// that row is saved, re-marked active, so other settings and the integration record are
        /// not passed to the save.
        /// </summary>
        private bool AtualizarConsentimento(IIntegracao atual, string codeDocuSign)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var reps = uow.NewService<IDocumentosDigitaisService>();
                var configuracoes = reps.ConsultarConfiguracao(atual.Num_int).ToList();

                if (configuracoes == null || configuracoes.Count == 0 || configuracoes.FindIndex(x => x.Configuracao_intc == Constantes.KEY_Code) == -1)
                {
                    return false;
                }
                else
                {
                    uow.Begin();
                    // Takes the first KEY_Code row; the FindIndex check above guarantees it is not
                    // null.
                    var confCode = configuracoes.Where(x => x.Configuracao_intc == Constantes.KEY_Code).FirstOrDefault();

                    confCode.Ativo_intc = true;
                    confCode.Valor_intc = codeDocuSign;

                    reps.GravarConfiguracao(new IIntegracaoConfig[] { confCode });


                    uow.Commit();

                    return true;
                }
            }
        }

        /// <summary>
        /// Builds the integration and a single KEY_Code setting created with number 0, and passes
        /// both to GravarIntegracaoConfiguracao inside one Begin/Commit.
        /// </summary>
        private void GerarNovoConsentimento(string codeDocuSign)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var reps = uow.NewService<IDocumentosDigitaisService>();
                var integracao = reps.IntegracaoCreateNew(IntegracaoTipos.GetNome_int().DocuSign, Constantes.TAG_DescricaoDocuSign);
                var configuracao = reps.IntegracaoConfigCreateNew(0, Constantes.KEY_Code, codeDocuSign);

                uow.Begin();
                reps.GravarIntegracaoConfiguracao(integracao, new IIntegracaoConfig[] { configuracao });
                uow.Commit();
            }
        }
    }
}

/*
 * Manages the Assine Online integration settings: it saves a username and an encrypted password
 * under the latest registered integration, clears those values, reads them back with the password
 * decrypted, and checks a username and password pair against the service. Saving and clearing run
 * inside a unit of work that is begun after the integration lookup and committed after the write.
 * Checking credentials goes through ConfiguracaoAcesso, first requesting a token and then
 * registering the webhook at the redirect URL. Failures are reported through the Executando event.
 */
using Talledex.UAU.Api.Client.Core.Enumeradores;
using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.DocumentosDigitais.Helpers;
using Talledex.UAU.DocumentosDigitais.Interfaces.AssineOnline;
using Talledex.UAU.Interfaces.Infra.Criptografia;
using IConfiguracaoUauApi = Talledex.UAU.Seguranca.Interfaces.UauAPIs.IConfiguracao;
using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Helpers.Sistema;

namespace Talledex.UAU.DocumentosDigitais.AssineOnline
{
    public class Configuracao : ApiBase, IConfiguracao
    {
        /// <summary>
        /// Raised only by VerificarUsuarioESenha when a step fails, carrying the service's error
        /// detail.
        /// </summary>
        public event DocumentosDigitaisEventHandler Executando;

        public Configuracao()
            : base(string.Empty)
        {
        }

        public string NomeIntegracao => Constantes.TAG_NomeAssineOnLine;

        /// <summary>
        /// <see cref="IConfiguracao.GravarConfiguracao(string, string, byte)"/>
        /// </summary>
        public bool GravarConfiguracao(string usuario, string senha, byte ativo)
        {
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var documentosService = unitOfWork.NewService<IDocumentosDigitaisService>();
                // Reuses the most recent integration of this type. If there is none, a new one is
                // created; otherwise only the change date and user are stamped.
                IIntegracao integracao = documentosService.ConsultarUltimaIntegracaoCadastrada(IntegracaoTipos.GetNome_int().AssineOnLine);

                if (integracao is null)
                {
                    integracao = documentosService.IntegracaoCreateNew(IntegracaoTipos.GetNome_int().AssineOnLine, Constantes.TAG_DescricaoAssineOnLine);
                }
                else
                {
                    integracao.DataAlt_int = DateTime.Now;
                    integracao.UsrAlt_int = UAUInfra.ContextoSeguranca.UsuarioUAU;
                }
                // Only 1 means active; any other byte, such as 0 or 2, stores false.
                integracao.Ativo_int = ativo == 1 ? true : false;

                // The transaction starts after the integration is resolved, so reading the
                // settings, writing them and committing all happen inside it.
                unitOfWork.Begin();

                List<IIntegracaoConfig> configuracoes = documentosService.ConsultarConfiguracao(integracao.Num_int).ToList();
                if (configuracoes == null)
                    configuracoes = new List<IIntegracaoConfig>();

                // Each key is updated in place when it exists or appended as a new item linked to
                // the integration number, so saving twice does not duplicate rows.
                int posicao = configuracoes.FindIndex((IIntegracaoConfig x) => x.Configuracao_intc == Constantes.KEY_username);
                if (posicao > -1)
                {
                    configuracoes[posicao].Valor_intc = usuario;
                }
                else
                {
                    configuracoes.Add(documentosService.IntegracaoConfigCreateNew(integracao.Num_int, Constantes.KEY_username, usuario));
                }

                posicao = configuracoes.FindIndex((IIntegracaoConfig x) => x.Configuracao_intc == Constantes.KEY_password);
                if (posicao > -1)
                {
                    // The password is stored encrypted. ConsultarConfiguracaoUsuario and
                    // ConfiguracaoAcesso decrypt it again before use.
                    configuracoes[posicao].Valor_intc = ConfiguracaoAcesso.EnCriptografar(senha);
                }
                else
                {
                    configuracoes.Add(documentosService.IntegracaoConfigCreateNew(integracao.Num_int, Constantes.KEY_password, ConfiguracaoAcesso.EnCriptografar(senha)));

                }

                // The integration and the full list are written together. An exception thrown
                // before Commit skips the commit and leaves the method without returning true.
                documentosService.GravarIntegracaoConfiguracao(integracao, configuracoes.ToArray());

                unitOfWork.Commit();

                return true;
            }
        }

        /// <summary>
        /// <see cref="IConfiguracao.LimparConfiguracao"/>
        /// </summary>
        public bool LimparConfiguracao()
        {
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var documentosService = unitOfWork.NewService<IDocumentosDigitaisService>();
                IIntegracao integracao = documentosService.ConsultarUltimaIntegracaoCadastrada(IntegracaoTipos.GetNome_int().AssineOnLine);
                // Returns false when there is no integration or no setting rows. Otherwise the
                // rows are kept with blank values and saved without the integration record.
                if (integracao is null)
                    return false;

                List<IIntegracaoConfig> configuracoes = documentosService.ConsultarConfiguracao(integracao.Num_int).ToList();
                if (configuracoes is null || !configuracoes.Any())
                    return false;

                unitOfWork.Begin();

                LimparValorConfiguracao(configuracoes, Constantes.KEY_username);
                LimparValorConfiguracao(configuracoes, Constantes.KEY_password);

                documentosService.GravarConfiguracao(configuracoes.ToArray());
                unitOfWork.Commit();
                return true;
            }
        }

        /// <summary>
        /// Limpa o valor na configuraçao informada.
        /// </summary>
        /// <param name="configuracoes">Configuracoes cadastradas</param>
        /// <param name="chave">Item de configuração que o valor será limpo.</param>
        private void LimparValorConfiguracao(List<IIntegracaoConfig> configuracoes, string chave)
        {
            // Only the first item with the key is cleared. A missing key is ignored.
            var item = configuracoes.FirstOrDefault(c => c.Configuracao_intc == chave);
            if (item != null)
                item.Valor_intc = string.Empty;
        }

        public string BuscarUrlRedirecionamento()
        {
            var endereco = FabricaServicos.CriarInstanciaObjeto<IConfiguracaoUauApi>()
                .ConsultarEnderecoUrlApi();

            if (string.IsNullOrEmpty(endereco))
                return string.Empty;

            Uri origin = new Uri(new Uri(endereco), Constantes.URL_APIUAU);
            return origin.AbsoluteUri;
        }


        public List<IIntegracaoConfig> ConsultarConfiguracaoUsuario()
        {
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var documentosService = unitOfWork.NewService<IDocumentosDigitaisService>();
                IIntegracao integracao = documentosService.ConsultarUltimaIntegracaoCadastrada(IntegracaoTipos.GetNome_int().AssineOnLine);

                // Without a registered integration, the settings are looked up by the integration
                // type name instead of its number.
                var configuracoesIntegracao = integracao == null ?
                    documentosService.ConsultarConfiguracao(IntegracaoTipos.GetNome_int().AssineOnLine).ToList() :
                    documentosService.ConsultarConfiguracao(integracao.Num_int).ToList();
                
                foreach (var config in configuracoesIntegracao)
                {
                    // Matches the literal "password" and decrypts the value in place on the
                    // returned items.
                    if (config.Configuracao_intc == "password")
                    {
                        config.Valor_intc = ConfiguracaoAcesso.DesCriptografar(config.Valor_intc);
                    }
                }

                return configuracoesIntegracao;
            }
        }

        /// <summary>
        /// <see cref="IConfiguracao.VerificarUsuarioESenha(string, string)"/> 
        /// </summary>
        public bool VerificarUsuarioESenha(string usuario, string senha)
        {
            // Builds throwaway items with integration number 0 that are never saved, because the
            // unit of work is never begun or committed. The password is encrypted here because
            // ConfiguracaoAcesso decrypts it before sending.
            var integracaoConfigs = new List<IIntegracaoConfig>();

            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var documentosService = unitOfWork.NewService<IDocumentosDigitaisService>();
                integracaoConfigs.Add(documentosService.IntegracaoConfigCreateNew(0, Constantes.KEY_username, usuario));
                integracaoConfigs.Add(documentosService.IntegracaoConfigCreateNew(0, Constantes.KEY_password, ConfiguracaoAcesso.EnCriptografar(senha)));
            }

            // CriarValidacao attaches an unsaved integration marked active, so ObterTokeAcesso
            // does not stop on a missing integration.
            var acesso = ConfiguracaoAcesso.CriarValidacao(integracaoConfigs);
            acesso.ObterTokeAcesso();

            if (!acesso.ConfiguracaoValida)
            {
                // A failed token request ends the check here, so no webhook is registered.
                OnExecutando(false, acesso.Erros.detail);
                return false;
            }

            // The webhook step runs only when the token step succeeded; it makes its own token
            // request and may overwrite ConfiguracaoValida, so the final result reflects only this
            // step.
            acesso.CadastrarWebhook(BuscarUrlRedirecionamento());
            if (!acesso.ConfiguracaoValida)
                OnExecutando(false, acesso.Erros.detail);

            return acesso.ConfiguracaoValida;
        }

        private void OnExecutando(bool sucesso, string mensagem = "")
        {
            // With no subscribers, nothing is raised.
            Executando?.Invoke(this, new DocumentosDigitaisEventArgs(sucesso, mensagem));
        }
    }
}

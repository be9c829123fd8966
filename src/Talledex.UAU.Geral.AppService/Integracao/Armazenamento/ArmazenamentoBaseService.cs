/*
 * Base for storage integration services. It holds one attachment management service per thread,
 * created lazily through FabricaServicos and shared by all derived instances on that thread. That
 * service is used to list the registered integrations, load one integration's settings and switch
 * the derived class's integration on or off. Derived classes supply NomeIntegracaoCadastrada,
 * which AtivarDesativar uses to pick the configuration. Derived Dispose methods release their own
 * configuration objects, which come from this service, before calling Dispose here.
 */
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.GestaoArmazenamentos.Interfaces.Anexos;
using Talledex.UAU.GestaoArmazenamentos.Interfaces.Configuracoes;
using Talledex.UAU.Geral.AppService.Integracao.Armazenamento.Entidade;
using Talledex.UAU.Geral.AppService.Integracao.Armazenamento.Interfaces;
using Talledex.UAU.Injector.Clientes;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.Geral.AppService.Integracao.Armazenamento
{
    public abstract class ArmazenamentoBaseService : ServicesBase, System.IDisposable
    {
        #region PROPRIEDADES

        [System.ThreadStatic]
        private static IGerenciamentoArquivosAnexos valueServicoAnexo = null;
        protected IGerenciamentoArquivosAnexos servicoAnexo
        {
            get
            {
                if (valueServicoAnexo == null)
                    valueServicoAnexo = FabricaServicos.CriarInstanciaObjeto<IGerenciamentoArquivosAnexos>();
                return valueServicoAnexo;
            }
        }

        #endregion PROPRIEDADES

        #region MÉTODOS

        /// <summary>
        /// Obtém o nome da integração que a classe foi programada para manipular.
        /// Tratamento necessário para consultas de status e para habilitar/desabilitar
        /// </summary>
        public abstract string NomeIntegracaoCadastrada { get; }

        public List<ITipoArmazenamento> ListarIntegracoesExistentes()
        {
            // Builds TipoArmazenamento items for every integration and returns them as a list
            // typed by the interface.
            return CarregarDadosIntegracao<TipoArmazenamento>().Cast<ITipoArmazenamento>().ToList();
        }

        /// <summary>
        /// Carrega todas as informações de configuração da integração
        /// </summary>
        /// <param name="integracaoNome">Nome da integração</param>
        public List<T> CarregarDadosIntegracao<T>(string integracaoNome = "") where T : class, ITipoArmazenamento
        {
            // A null or empty name lists every integration; any other name yields a list of
            // exactly one item, built from that integration's configuration.
            List<T> ret = new List<T>();
            if (string.IsNullOrEmpty(integracaoNome))
            {
                foreach (var item in servicoAnexo.ObterTodasIntegracoesArmazenamentoBasico())
                {
                    T config = System.Activator.CreateInstance<T>();
                    config.Codigo = item.Num_int;
                    config.Nome = item.Nome_int;
                    config.Status = item.Ativo_int;
                    config.Descr_int = item.Descr_int;
                    config.Origem_arq = item.Origem_arq;
                    config.Pasta = item.LocalRedeSalvarAnexos;
                    config.Padrao = item.IsPadrao;
                    ret.Add(config);
                }
            }
            else
            {
                // The second argument here is true, while AtivarDesativar and the derived services
                // pass false.
                IConfiguracoesBase configuracao = servicoAnexo.ObterConfiguracaoIntegracoesArmazenamento<IConfiguracoesBase>(integracaoNome, true);
                T config = System.Activator.CreateInstance<T>();
                config.Codigo = configuracao.IntegracaoId;
                config.Nome = configuracao.IntegracaoNome;
                config.Status = configuracao.IsAtivo;
                config.Descr_int = configuracao.IntegracaoDescricao;
                config.Origem_arq = configuracao.OrigemIntegracao;
                config.Pasta = configuracao.LocalRedeSalvarAnexos;
                config.Padrao = configuracao.ArmazenamentoPadrao;
                ret.Add(config);
            }
            return ret;
        }

        /// <summary>
        /// Ativa ou desativa a integração no sistema
        /// </summary>
        public void AtivarDesativar(bool status)
        {
            // Each call fetches its own configuration instead of using a cached one, queries it
            // with code 0, and changes only IsAtivo before saving.
            IConfiguracoesBase config = servicoAnexo.ObterConfiguracaoIntegracoesArmazenamento<IConfiguracoesBase>(NomeIntegracaoCadastrada, false);
            config.ConsultarConfiguracao(0);
            config.IsAtivo = status;
            config.GravarConfiguracao();
        }

        /// <summary>
        /// Virtual, so derived services can release their per-thread objects and then call this;
        /// clearing the field makes the next servicoAnexo access on this thread create a new
        /// instance.
        /// </summary>
        public virtual void Dispose()
        {
            if (valueServicoAnexo != null)
                valueServicoAnexo.Dispose();
            valueServicoAnexo = null;
            System.GC.SuppressFinalize(this);
        }

        #endregion MÉTODOS
    }
}

/*
 * Loads, tests, saves and deletes the RabbitMQ connection settings. Each method copies fields
 * between the caller's model T and an IRabbitMQUAU entity and passes the entity to an
 * IRabbitMQConfig service. The service lives in a ThreadStatic field, so each thread lazily gets
 * its own instance on first use of RabbitMQServico. Dispose drops only the calling thread's
 * instance, and the next access on that thread asks the factory for a new one. The test method
 * builds an entity from the model's connection fields alone and reports failures through its out
 * message.
 */
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.Dal.Entity;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Geral.AppService.Integracao.RabbitMQ.Interfaces;
using Talledex.UAU.Helpers.Execucao;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.RabbitMQ.Interfaces;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Geral.AppService.Integracao.RabbitMQ
{
    /// <summary>
    /// Classe para gerenciar o rabbit mq
    /// </summary>
    public class RabbitMQUAUService : ServicesBase, IDisposable
    {
        #region Variaveis
        /// <summary>
        /// Each thread sees its own value of this field, starting as null, so the property builds
        /// one instance per thread.
        /// </summary>
        [ThreadStatic]
        private static IRabbitMQConfig valueRabbitMQServico = null;
        protected IRabbitMQConfig RabbitMQServico
        {
            get
            {
                if (valueRabbitMQServico == null)
                {
                    valueRabbitMQServico = FabricaServicos.CriarInstanciaObjeto<IRabbitMQConfig>();
                }

                return valueRabbitMQServico;
            }
        }
        #endregion

        #region Metodos

        /// <summary>
        /// Carrega as configurações do Rabbit MQ
        /// </summary>
        /// <typeparam name="T">IRabbitMQUAUModel</typeparam>
        /// <returns></returns>
        public T CarregarConfiguracao<T>() where T : class, IRabbitMQUAUModel
        {
            T retorno = Activator.CreateInstance<T>();

            // Every record returned overwrites the same model, so the last one wins. With two rows
            // the fields come from the second; with none, the new T keeps its default values.
            foreach (IRabbitMQUAU entidade in RabbitMQServico.ConsultarTodos())
            {
                retorno.Host = entidade.Host_rmq;
                retorno.Porta = entidade.Porta_rmq;
                retorno.IdConfiguracao = entidade.Num_rmq;
                retorno.Usuario = entidade.User_rmq;
                retorno.Senha = entidade.Senha_rmq;
                retorno.DataCriacao_rmq = entidade.DataCriacao_rmq;
                retorno.UsuarioCriacao_rmq = entidade.UsuarioCriacao_rmq;
                retorno.UsuarioAlteracao_rmq = entidade.UsuarioAlteracao_rmq;
                // A missing alteration date becomes the default value of its type instead of null.
                retorno.DataAlteracao_rmq = entidade.DataAlteracao_rmq.GetValueOrDefault();
            }

            return retorno;
        }

        /// <summary>
        /// Testa a conexão do servidor do Rabbit MQ
        /// </summary>
        /// <typeparam name="T">IRabbitMQUAUModel</typeparam>
        /// <param name="value">T</param>
        /// <param name="mensagem">out String mensagem de retorno</param>
        /// <returns></returns>
        public bool TestarConfiguracaoRabbitMQ<T>(T value, out string mensagem) where T : class, IRabbitMQUAUModel
        {
            mensagem = string.Empty;

            // Only host, user, password and port are filled; Num_rmq and the audit fields stay at
            // whatever the factory-created entity holds.
            IRabbitMQUAU entidade = FabricaServicos.CriarInstanciaObjeto<IRabbitMQUAU>();
            entidade.Host_rmq = value.Host;
            entidade.User_rmq = value.Usuario;
            entidade.Senha_rmq = value.Senha;
            entidade.Porta_rmq = value.Porta;

            IResultValue<string> retorno = RabbitMQServico.ExecutarTesteConexao(entidade);
            // The status is compared as a number. Only 200 counts as success, and then mensagem
            // stays empty.
            if ((int)retorno.Status == 200)
            {
                return true;
            }
            else if ((int)retorno.Status == 500)
            {
                // Needs at least one entry in Errors with a non-null Exception; otherwise this
                // line throws instead of returning false.
                mensagem = "Não foi possível conectar no Rabbit MQ com as informações atuais. Mensagem de retorno: " + retorno.Errors[0].Exception.Message;
            }
            else
            {
                // Any other status, such as 404 or 0, ends here with a generic message and false.
                mensagem = "Não foi possível conectar ao servidor do Rabbit MQ, não obteve retorno de erro.";
            }

            return false;
        }

        /// <summary>
        /// Grava a configuração do Rabbit MQ
        /// </summary>
        /// <typeparam name="T">IRabbitMQUAUModel</typeparam>
        /// <param name="value">T</param>
        public void GravarConfiguracao<T>(T value) where T : class, IRabbitMQUAUModel
        {
            T retorno = Activator.CreateInstance<T>();
            retorno = value;

            // Every model field goes to the entity, including IdConfiguracao as Num_rmq and the
            // creation and alteration audit fields.
            IRabbitMQUAU entidade = FabricaServicos.CriarInstanciaObjeto<IRabbitMQUAU>();
            entidade.Num_rmq = retorno.IdConfiguracao;
            entidade.Host_rmq = retorno.Host;
            entidade.Porta_rmq = retorno.Porta;
            entidade.User_rmq = retorno.Usuario;
            entidade.Senha_rmq = retorno.Senha;
            entidade.DataCriacao_rmq = retorno.DataCriacao_rmq;
            entidade.UsuarioCriacao_rmq = retorno.UsuarioCriacao_rmq;
            entidade.UsuarioAlteracao_rmq = retorno.UsuarioAlteracao_rmq;
            entidade.DataAlteracao_rmq = retorno.DataAlteracao_rmq;

            RabbitMQServico.GravarConfiguracao(entidade);
        }

        /// <summary>
        /// Exclui o registro da tabela se existe
        /// </summary>
        /// <typeparam name="T">IRabbitMQUAUModel</typeparam>
        /// <param name="value">T</param>
        public void ExcluirConfiguracao<T>(T value) where T : class, IRabbitMQUAUModel
        {
            T retorno = Activator.CreateInstance<T>();
            retorno = value;

            // Same mapping as GravarConfiguracao. If a field is added to the model, both methods
            // must copy it.
            IRabbitMQUAU entidade = FabricaServicos.CriarInstanciaObjeto<IRabbitMQUAU>();
            entidade.Num_rmq = retorno.IdConfiguracao;
            entidade.Host_rmq = retorno.Host;
            entidade.Porta_rmq = retorno.Porta;
            entidade.User_rmq = retorno.Usuario;
            entidade.Senha_rmq = retorno.Senha;
            entidade.DataCriacao_rmq = retorno.DataCriacao_rmq;
            entidade.UsuarioCriacao_rmq = retorno.UsuarioCriacao_rmq;
            entidade.UsuarioAlteracao_rmq = retorno.UsuarioAlteracao_rmq;
            entidade.DataAlteracao_rmq = retorno.DataAlteracao_rmq;

            RabbitMQServico.ExcluirConfiguracao(entidade);
        }

        public void Dispose()
        {
            // Because the field is ThreadStatic, this clears only the current thread's service.
            // Other threads keep theirs, and the next RabbitMQServico access here creates a fresh
            // one.
            valueRabbitMQServico = null;
            GC.SuppressFinalize(this);
        }
        #endregion
    }
}

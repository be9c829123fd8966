/*
 * A unit of work built over one connection factory. It hands out service instances, tracks each
 * one in its own collection, and reports connection state from the factory. NewService looks up
 * two types for the requested interface, builds a model on the shared factory, and creates the
 * implementation around that model. Every created service must derive from UauRabbitServiceBase
 * before it is added to the collection. JSON helpers pass straight through to UauSerializer.
 */
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Core.Common;
using Talledex.UAU.Dal.Core.Contratcts;
using Talledex.UAU.Dal.Core.Sql;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.RabbitMQ.Contracts;
using Talledex.UAU.Dal.RabbitMQ.Factory;
using Talledex.UAU.Dal.RabbitMQ.Common;
using Talledex.UAU.Injector.Clientes;
using System;
using System.Data.SqlClient;
using Talledex.UAU.Dal.Core.SqlServer.Commands;

namespace Talledex.UAU.Dal.Core.Rabbit.Contracts
{
    partial class UauRabbitUnitOfWork : UauColletionBase, IUauRabbitMQUnitOfWork, IUauSqlUnitOfWork
    {
        private IUauConnectionFactory connectionFactory;

        public UauRabbitUnitOfWork(IUauConnectionFactory pConnectionFactory)
        {
            // Id is the new GUID in hyphenated form, upper-cased, so it has 36 characters, for
            // example 0F8FAD5B-D9CB-469F-A165-70867728950E.
            this.Id = Guid.NewGuid().ToString().Replace("{", "").Replace("}", "").ToUpper();
            this.connectionFactory = pConnectionFactory;
        }

        #region [Propriedades]
        public string Id { get;}
        public string UserName => this.connectionFactory.UserName;

        public string HostName => this.connectionFactory.HostName;

        public int Port => this.connectionFactory.Port;

        /// <summary>
        /// This reports false once the inherited disposed flag is set, even if the factory itself
        /// is still connected.
        /// </summary>
        public bool IsConnected => this.connectionFactory.IsConnected && !this.valueDispose;

        /// <summary>
        /// This unit of work exposes no connection id, so the value is always an empty string.
        /// </summary>
        public string IdConnection => string.Empty;
        #endregion

        #region [Operações]

        #region [Serviços]
        /// <summary>
        /// Index 1 of the looked-up pair names the model to build on this unit's factory, and index
        /// 0 names the implementation constructed with that model. Any failure on the way is
        /// rethrown with the interface name, and the original exception is kept as the inner
        /// exception.
        /// </summary>
        public I NewService<I>() where I : class
        {
            I valueReturn = null;
            try
            {
                var resultEx = InFactoryServices.GetRabbitType<I>();
                var value = RabbitFactoryEx.CreateModel(resultEx[1], this.connectionFactory);
                valueReturn = FabricaServicos.CriarInstanciaObjetoMultiplo<I>(resultEx[0], value);
            }
            catch (Exception er)
            {
                throw new Exception("Não foi possível criar o serviço \"" + typeof(I).FullName + "\". " + er.Message, er);
            }

            // This is reached when creation returns nothing without throwing. The message points
            // to the [RabbitName] attribute on the implementation.
            if (valueReturn == null)
                throw new ArgumentNullException("Não foi encontrado nehuma referência de uma classe que implementa o serviço \"" + typeof(I).FullName + "\". Verifique se exitem o attributo [RabbitName] na implementação.");

            // IsSubclassOf is true only for strict descendants. Because the base is abstract, any
            // real service instance passes only by deriving from it.
            if (!valueReturn.GetType().IsSubclassOf(typeof(UauRabbitServiceBase)))
                throw new NotImplementedException("A instância do objeto " + valueReturn.GetType().FullName + ", não implementa o serviço de base do sistema \"UauRabbitServiceBase\". " +
                    "Veja a documentação de serviços do Dal do UAU.");
            // The service is registered only after both checks pass, so the collection never holds
            // a half-validated instance.
            this.AddItem(valueReturn as IUauBase);
            return valueReturn;
        }
        #endregion

        #region [Conexões]
        /// <summary>
        /// Unlike IsConnected, this does not look at the disposed flag; it skips the factory call
        /// only when the factory already reports a connection.
        /// </summary>
        public bool TryConnect()
        {
            if (this.connectionFactory.IsConnected)
                return true;
            return this.connectionFactory.TryConnect();
        }        

        #endregion

        public string JsonSerializer<T>(T value, bool identar = false) where T : class
        {
            return UauSerializer.JsonSerializer<T>(value, identar);
        }

        public T JsonDeserializer<T>(string value) where T : class
        {
            return UauSerializer.JsonDeserializer<T>(value);
        }

        #endregion
    }
}

using Talledex.UAU.Dal.RabbitMQ.Client;
using Talledex.UAU.Dal.RabbitMQ.Contracts;

namespace Talledex.UAU.Dal.RabbitMQ.Factory
{
    /// <summary>
    /// Entry point for callers. The connection and model types are internal, so consumers get them
    /// only through these factory methods.
    /// </summary>
    public static class RabbitFactoryEx
    {
        /// <summary>
        /// Criar a conexão com o Rabbi MQ
        /// </summary>
        /// <param name="localhost"></param>
        /// <param name="userName"></param>
        /// <param name="passWord"></param>
        /// <param name="port"></param>
        /// <returns></returns>
        public static IUauConnectionFactory CreateConnection(string localhost, string userName, string passWord, int port)
        {
            // A connection built this way has an empty ClientCode, so CreateModel uses the queue
            // name unchanged.
            return new UauConnectionFactory(userName, passWord, localhost, port);
        }
        /// <summary>
        /// Criar a conexão com o Rabbi MQ
        /// </summary>
        /// <param name="localhost"></param>
        /// <param name="userName"></param>
        /// <param name="passWord"></param>
        /// <param name="port"></param>
        /// <returns></returns>
        public static IUauConnectionFactory CreateConnection(string localhost, string userName, string passWord, int port, string codigoCliente, bool versaoTeste)
        {
            // ClientCode and TestVersion are kept on the factory and later prefix every queue name
            // created from it.
            return new UauConnectionFactory(userName, passWord, localhost, port, codigoCliente, versaoTeste);
        }
        /// <summary>
        /// Criar a connection com a queue
        /// </summary>
        /// <param name="queue"></param>
        /// <param name="factory"></param>
        /// <returns></returns>
        public static IUauModel CreateModel(string queue, IUauConnectionFactory factory)
        {
            // A null or empty client code leaves the queue name as given, so unprefixed queues
            // stay shared.
            if (string.IsNullOrEmpty(factory.ClientCode))
                return new UauModel(queue, factory);
            else
            {
                string versao = factory.TestVersion ? "BETA" : "PRODUCAO";
                // For example, client "C1", test version and queue "orders" give "C1.BETA.orders".
                // The same queue in production is "C1.PRODUCAO.orders", so the two never mix.
                return new UauModel($"{factory.ClientCode}.{versao}.{queue}", factory);
            }
        }
    }
}

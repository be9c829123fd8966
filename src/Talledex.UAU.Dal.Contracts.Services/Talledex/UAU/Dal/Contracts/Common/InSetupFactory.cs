using System.Linq;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Interfaces.Infra.Criptografia;

namespace Talledex.UAU.Dal.Contracts.Common
{
    /// <summary>
    /// Efetua toda a configuração da aplicação.
    /// </summary>
    public static class InSetupFactory
    {
        /// <summary>
        /// The cached broker settings. Null means they have not been loaded yet or were cleared by
        /// RabbitMQResetStart.
        /// </summary>
        internal static IRabbitMQSetup configSingtron;
        private static object controlRabbitMQSetup = new object();

        /// <summary>
        /// Recebe as informações para conexão ao Rabbit MQ, neste momento será chamado a instrução no banco para recuperar as configurações.
        /// </summary>
        /// <returns>Informações sobre o Rabbit MQ</returns>
        public static IRabbitMQSetup Configuracao()
        {
            // The lock lets only one thread build the settings, so concurrent first calls run the
            // database query once.
            lock (controlRabbitMQSetup)
            {
                if (configSingtron == null)
                {
                    configSingtron = new RabbitMQSetup();
                }
            }
            return configSingtron;
        }

        /// <summary>
        /// Configurar o Rabbit MQ com os parametros informados
        /// </summary>
        /// <param name="passWord">Password</param>
        /// <param name="host">Host</param>
        /// <param name="user">User</param>
        /// <param name="port">Port</param>
        /// <returns>Rabbit MQ </returns>
        public static IRabbitMQSetup Configuracao(string passWord, string host, string user, int port) =>
            new RabbitMQSetup(passWord, host, user, port);

        /// <summary>
        /// Efetua a limpeza das configurações do RabbitMQ, para que possam ser recarregadas.
        /// </summary>
        public static void RabbitMQResetStart()
        {
            // Clears the cache under the same lock as Configuracao. The next call then reloads the
            // settings and picks up changes made in the database.
            lock (controlRabbitMQSetup)
            {
                if (configSingtron != null)
                {
                    configSingtron = null;
                }
            }
        }
    }

    internal class RabbitMQSetup : IRabbitMQSetup
    {
        internal RabbitMQSetup(string pPassWord, string pHost, string pUser, int pPort)
        {
            PassWord = pPassWord;
            Host = pHost;
            User = pUser;
            Port = pPort;
            ExistsRabbitMQ = true;
        }

        /// <summary>
        /// Opens its own SQL unit of work to read the stored configuration. Only the first row is
        /// used.
        /// </summary>
        internal RabbitMQSetup()
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var confGeral = uow.NewService<IRabbitMQUauService>().ConsultarConfiguracao(-1);
                // A null or empty result leaves ExistsRabbitMQ false, and Host, User, PassWord and
                // Port keep their defaults.
                ExistsRabbitMQ = (confGeral != null) && (confGeral.ToArray().Length > 0);
                if (ExistsRabbitMQ)
                {
                    var conf = confGeral.ToArray()[0];
                    var criptografiaFactory = FabricaServicos.CriarInstanciaObjeto<IUAUCriptografia>();

                    // The password is stored AES-encrypted and is decrypted here, so PassWord
                    // holds plain text.
                    PassWord = criptografiaFactory.AlgorithmAes.Descriptografar(conf.Senha_rmq);
                    Host = conf.Host_rmq;
                    User = conf.User_rmq;
                    Port = conf.Porta_rmq;
                }
            }
        }

        public bool ExistsRabbitMQ { get; }
        public int Port { get; }
        public string Host { get; }
        public string User { get; }
        public string PassWord { get; }
        /// <summary>
        /// These values are read from the security context on every access and are not captured
        /// when the object is built.
        /// </summary>
        public string CodigoCliente => Helpers.Sistema.UAUInfra.ContextoSeguranca.CodigoCliente;
        public bool VersaoTeste => Helpers.Sistema.UAUInfra.ContextoSeguranca.VersaoTeste;
    }
}

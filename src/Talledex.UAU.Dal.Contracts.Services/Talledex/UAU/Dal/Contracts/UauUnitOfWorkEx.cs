/*
 * Builds SQL Server and RabbitMQ units of work through the injector's factory. Each SQL overload
 * passes a fixed-order argument list (connection id, server, catalog, timeout, flag), with null
 * for anything not supplied, then calls GetSqlServer. The RabbitMQ overloads get a setup from
 * InSetupFactory, either the shared cached one or a new one from explicit credentials, then call
 * GetRabbitMQ.
 */
using Talledex.UAU.Dal.Contracts.UnitOfWork;
using Talledex.UAU.Injector.Clientes;

namespace Talledex.UAU.Dal.Contracts
{
    public static class UauUnitOfWorkEx
    {
        #region SQLUnitOfWork
        public static IUauSqlUnitOfWork SqlNewUnitOfWork(string idConnection) =>
            FabricaServicos.CriarInstanciaObjeto<IUauUnitOfWorkFactory>(DalType.SqlServer, idConnection, null, null, null, false).GetSqlServer();
        public static IUauSqlUnitOfWork SqlNewUnitOfWork(string server, string catalog, int timeOut) =>
            FabricaServicos.CriarInstanciaObjeto<IUauUnitOfWorkFactory>(DalType.SqlServer, null, server, catalog, timeOut, false).GetSqlServer();
        public static IUauSqlUnitOfWork SqlNewUnitOfWork(string server, string catalog) =>
            FabricaServicos.CriarInstanciaObjeto<IUauUnitOfWorkFactory>(DalType.SqlServer, null, server, catalog, null, false).GetSqlServer();
        public static IUauSqlUnitOfWork SqlNewUnitOfWork(string catalog, int timeOut) =>
            FabricaServicos.CriarInstanciaObjeto<IUauUnitOfWorkFactory>(DalType.SqlServer, null, null, catalog, timeOut, false).GetSqlServer();
        public static IUauSqlUnitOfWork SqlNewUnitOfWork(int timeOut) =>
            FabricaServicos.CriarInstanciaObjeto<IUauUnitOfWorkFactory>(DalType.SqlServer, null, null, null, timeOut, false).GetSqlServer();
        /// <summary>
        /// Only the parameterless overload passes true as the last factory argument. So true
        /// delegates to it, and false makes the same call with false.
        /// </summary>
        public static IUauSqlUnitOfWork SqlNewUnitOfWork(bool novaConexao) =>
            novaConexao ?
                SqlNewUnitOfWork() :
                FabricaServicos.CriarInstanciaObjeto<IUauUnitOfWorkFactory>(DalType.SqlServer, null, null, null, null, false).GetSqlServer();
        public static IUauSqlUnitOfWork SqlNewUnitOfWork() =>
            FabricaServicos.CriarInstanciaObjeto<IUauUnitOfWorkFactory>(DalType.SqlServer, null, null, null, null, true).GetSqlServer();
        public static IUauRabbitMQUnitOfWork RabbitNewUnitOfWork()
        {
            // Uses the lazily created shared setup, which is read from the database on first use.
            // After InSetupFactory.RabbitMQResetStart, the next call reloads it.
            var config = Common.InSetupFactory.Configuracao();
            return FabricaServicos.CriarInstanciaObjeto<IUauUnitOfWorkFactory>(DalType.RabbitMQ, config).GetRabbitMQ();
        }
        public static IUauRabbitMQUnitOfWork RabbitNewUnitOfWork(string localhost, string usuario, string senha, int porta)
        {
            // Reorders the arguments to match Configuracao(password, host, user, port) and builds
            // a new setup on every call, leaving the cached one untouched.
            var config = Common.InSetupFactory.Configuracao(senha, localhost, usuario, porta);
            return FabricaServicos.CriarInstanciaObjeto<IUauUnitOfWorkFactory>(DalType.RabbitMQ, config).GetRabbitMQ();
        }
        #endregion
    }
}

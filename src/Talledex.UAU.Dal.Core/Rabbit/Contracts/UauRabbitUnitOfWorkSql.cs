/*
 * A SQL-only unit of work that satisfies the RabbitMQ contract with inert values. Connection
 * properties are empty or zero, IsConnected is false, and TryConnect never succeeds, so callers
 * that test the connection always see none.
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
using System.Data.SqlClient;
using Talledex.UAU.Dal.Core.SqlServer.Commands;

namespace Talledex.UAU.Dal.Core.Rabbit.Contracts
{
    class UauRabbitUnitOfWorkSql : UauSqlUnitOfWork, IUauRabbitMQUnitOfWork, IUauSqlUnitOfWork
    {
        /// <summary>
        /// All four leading base arguments are null, and the last is true.
        /// </summary>
        public UauRabbitUnitOfWorkSql() : base(null, null, null, null, true)
        { }

        #region [Propriedades]
        public string UserName => string.Empty;

        public string HostName => string.Empty;

        public int Port => 0;

        public bool IsConnected => false;
        #endregion

        #region [Conexões]
        /// <summary>
        /// This returns false unconditionally, so code that retries until connected will never get
        /// a connection here.
        /// </summary>
        public bool TryConnect()
        {
            return false;
        }
        #endregion
    }
}

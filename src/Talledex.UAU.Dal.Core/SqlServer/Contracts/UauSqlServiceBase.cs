using System;
using System.Collections.Generic;
using System.Data;
using Talledex.UAU.Dal.Core.Sql;
using Talledex.UAU.Dal.Dapper.Extensions;

namespace Talledex.UAU.Dal.Core.SqlServer.Contracts
{
    /// <summary>
    /// Base of every SQL Server service: NewService builds the service with the transaction of its
    /// unit of work and rejects any service that does not derive from this class. The protected
    /// Get/SelectAll/Insert/Update/Delete map classes marked [Table].
    /// </summary>
    public abstract class UauSqlServiceBase : UauBase
    {
        private readonly IDbTransaction transaction;

        protected UauSqlServiceBase(IDbTransaction transaction)
        {
            this.transaction = transaction ?? throw new ArgumentNullException(nameof(transaction));
        }

        protected IDbConnection UAUConnection => this.transaction.Connection;

        /// <summary>
        /// The transaction opened by Begin on the unit of work, or null when none is open.
        /// </summary>
        protected IDbTransaction UAUTransaction => this.transaction is UauSqlTransaction uauTransaction ? uauTransaction.Current : this.transaction;

        protected T Get<T>(object id) where T : class => this.UAUConnection.Get<T>(id, this.UAUTransaction);

        protected IEnumerable<T> SelectAll<T>() where T : class => this.UAUConnection.GetAll<T>(this.UAUTransaction);

        protected long Insert<T>(T value) where T : class => this.UAUConnection.Insert(value, this.UAUTransaction);

        protected long InsertBulk<T>(IEnumerable<T> values, int? commandTimeout = null) where T : class => this.UAUConnection.InsertBulk(values, this.UAUTransaction, commandTimeout);

        protected int Update<T>(T value) where T : class => this.UAUConnection.Update(value, this.UAUTransaction);

        protected int Delete<T>(T value) where T : class => this.UAUConnection.Delete(value, this.UAUTransaction);

        ~UauSqlServiceBase()
        {
            this.dispose(false);
        }
    }
}

using System.Data;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;

namespace Talledex.UAU.Dal.Core.Sql
{
    /// <summary>
    /// What a SQL Server service is built with: the connection of its unit of work and the
    /// transaction Begin opened, read when used, so a service made before Begin joins the
    /// transaction too.
    /// </summary>
    internal sealed class UauSqlTransaction : IDbTransaction
    {
        private readonly UauSqlUnitOfWork unitOfWork;

        internal UauSqlTransaction(UauSqlUnitOfWork unitOfWork)
        {
            this.unitOfWork = unitOfWork;
        }

        public IDbConnection Connection => this.unitOfWork.Connection;

        /// <summary>The open transaction, or null outside Begin and Commit/Abort.</summary>
        public IDbTransaction Current => this.unitOfWork.CurrentTransaction;

        public IsolationLevel IsolationLevel => this.Current?.IsolationLevel ?? IsolationLevel.ReadCommitted;

        public void Commit() => this.unitOfWork.Commit();

        public void Rollback() => this.unitOfWork.Abort();

        /// <summary>The unit of work owns the connection and the transaction.</summary>
        public void Dispose()
        {
        }
    }
}

using System;
using System.Data;
using System.Data.SqlClient;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Core.Contratcts;
using Talledex.UAU.Dal.Core.Sql;
using Talledex.UAU.Dal.Core.SqlServer.Connections;
using Talledex.UAU.Dal.RabbitMQ.Common;
using Talledex.UAU.Injector.Clientes;

namespace Talledex.UAU.Dal.Core.SqlServer.Contracts
{
    /// <summary>
    /// One SQL Server connection, opened on first use, with at most one transaction at a time. The
    /// services it makes share both and are disposed with it; disposing rolls back a transaction
    /// still open.
    /// </summary>
    public class UauSqlUnitOfWork : UauColletionBase, IUauSqlUnitOfWork
    {
        private readonly string server;
        private readonly string catalog;
        private readonly int? timeOut;
        private readonly UauSqlTransaction transactionValue;
        private SqlConnection connectionValue;
        private SqlTransaction currentTransaction;

        /// <summary>
        /// server, catalog and timeOut (seconds to connect), where given, replace those of the
        /// configured connection string.
        /// </summary>
        public UauSqlUnitOfWork(string idConnection, string server, string catalog, int? timeOut, bool usaPadrao)
        {
            this.Id = Guid.NewGuid().ToString().ToUpper();
            this.IdConnection = idConnection ?? string.Empty;
            this.server = server;
            this.catalog = catalog;
            this.timeOut = timeOut;
            this.UsaPadrao = usaPadrao;
            this.transactionValue = new UauSqlTransaction(this);
        }

        #region [Propriedades]
        public string Id { get; }

        public string IdConnection { get; }

        /// <summary>True when asked for as a new connection with the default settings.</summary>
        public bool UsaPadrao { get; }

        /// <summary>
        /// The connection, opened on first use with dates read as month/day/year.
        /// </summary>
        internal IDbConnection Connection
        {
            get
            {
                if (this.valueDispose)
                    throw new ObjectDisposedException(nameof(UauSqlUnitOfWork));

                if (this.connectionValue == null)
                {
                    var builder = UAUStringConnection.CreateUAUStringConnection();
                    if (!string.IsNullOrEmpty(this.server))
                        builder.DataSource = this.server;
                    if (!string.IsNullOrEmpty(this.catalog))
                        builder.InitialCatalog = this.catalog;
                    if (this.timeOut.HasValue)
                        builder.ConnectTimeout = this.timeOut.Value;
                    this.connectionValue = new SqlConnection(builder.ConnectionString);
                }

                if (this.connectionValue.State != ConnectionState.Open)
                {
                    this.connectionValue.Open();
                    using (var command = new SqlCommand("SET DATEFORMAT mdy", this.connectionValue))
                        command.ExecuteNonQuery();
                }

                return this.connectionValue;
            }
        }

        internal IDbTransaction CurrentTransaction => this.currentTransaction;
        #endregion

        #region [Serviços]
        public I NewService<I>() where I : class
        {
            I valueReturn = null;
            try
            {
                var className = InFactoryServices.GetSqlServerType<I>();
                valueReturn = FabricaServicos.CriarInstanciaObjetoMultiplo<I>(className, this.transactionValue);
            }
            catch (Exception er)
            {
                throw new Exception("Não foi possível criar o serviço \"" + typeof(I).FullName + "\". " + er.Message, er);
            }

            if (valueReturn == null)
                throw new ArgumentNullException("Não foi encontrado nehuma referência de uma classe que implementa o serviço \"" + typeof(I).FullName + "\". Verifique se exitem o attributo [SqlServerName] na implementação.");

            if (!(valueReturn is UauSqlServiceBase))
                throw new NotImplementedException("A instância do objeto " + valueReturn.GetType().FullName + ", não implementa o serviço de base do sistema \"UauSqlServiceBase\". " +
                    "Veja a documentação de serviços do Dal do UAU.");

            this.AddItem(valueReturn as IUauBase);
            return valueReturn;
        }
        #endregion

        #region [Transação]
        /// <summary>
        /// Opens the transaction the services then work in; a second Begin keeps the one open.
        /// </summary>
        public void Begin()
        {
            if (this.currentTransaction == null)
                this.currentTransaction = ((SqlConnection)this.Connection).BeginTransaction();
        }

        public bool IsBeginOpen()
        {
            return this.currentTransaction != null;
        }

        public void Commit()
        {
            if (this.currentTransaction == null)
                return;
            try
            {
                this.currentTransaction.Commit();
            }
            finally
            {
                this.currentTransaction.Dispose();
                this.currentTransaction = null;
            }
        }

        public void Abort()
        {
            if (this.currentTransaction == null)
                return;
            try
            {
                this.currentTransaction.Rollback();
            }
            finally
            {
                this.currentTransaction.Dispose();
                this.currentTransaction = null;
            }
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

        #region Dispose
        internal override void dispose(bool disposing)
        {
            // Services first, then the transaction left open is rolled back and the connection
            // closed; the finalizer path leaves managed objects alone.
            if (disposing && !this.valueDispose)
            {
                try
                {
                    this.Abort();
                }
                finally
                {
                    this.connectionValue?.Dispose();
                    this.connectionValue = null;
                }
            }
            base.dispose(disposing);
        }

        ~UauSqlUnitOfWork()
        {
            this.dispose(false);
        }
        #endregion
    }
}

using System;

namespace Talledex.UAU.Dal.Contracts
{
    /// <summary>
    /// Extends the SQL unit of work, so a broker session also exposes NewService, Begin, Commit and
    /// Abort.
    /// </summary>
    public interface IUauRabbitMQUnitOfWork : IUauSqlUnitOfWork, IDisposable
    {
        string UserName { get; }
        string HostName { get; }
        int Port { get; }
        /// <summary>
        /// Reports the current state; call TryConnect to restore a lost connection.
        /// </summary>
        bool IsConnected { get; }

        /// <summary>
        ///  Efetua a reconexão com o Rabbit MQ
        /// </summary>
        /// <returns>true, conectado. false, problemas de conexão</returns>
        bool TryConnect();
    }
}

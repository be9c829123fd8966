using System;

namespace Talledex.UAU.Dal.RabbitMQ.Contracts
{
    /// <summary>
    /// Transferir a ação para ser realizado a operação como transação
    /// </summary>
    public interface IUauRabbitTransaction:IDisposable
    {
        /// <summary>
        /// Iniciar a transação
        /// </summary>
        void Begin();
        /// <summary>
        /// Confirmar a processo
        /// </summary>
        void Commit();
        /// <summary>
        /// Cancelar a processo
        /// </summary>
        void RollBack();
    }
}

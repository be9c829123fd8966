using System;

namespace Talledex.UAU.Dal.RabbitMQ.Contracts
{
    /// <summary>
    /// Public view of the connection. Callers must call TryConnect before using any model, because
    /// no connection is opened in the constructor.
    /// </summary>
    public interface IUauConnectionFactory : IDisposable
    {
        /// <summary>
        /// Erros ocorridos
        /// </summary>
        Exception ErrorOccurred { get; }
        /// <summary>
        /// Nome de utilizador
        /// </summary>
        string UserName { get; }
        /// <summary>
        /// Nome do host
        /// </summary>
        string HostName { get; }


        /// <summary>
        /// Senha de bd
        /// </summary>
        string PassWord { get; }

        /// <summary>
        /// Porta
        /// </summary>
        int Port { get; }

        /// <summary>
        /// Código do cliente UAU
        /// </summary>
        string ClientCode { get; }

        /// <summary>
        /// Versão selecionada para o cliente
        /// </summary>
        bool TestVersion { get; }

        /// <summary>
        /// Verificar se está com tudo ok
        /// </summary>
        bool IsConnected { get; }

        /// <summary>
        /// Coneção com o RabbitMQ
        /// </summary>
        /// <returns></returns>
        bool TryConnect();
    }
}

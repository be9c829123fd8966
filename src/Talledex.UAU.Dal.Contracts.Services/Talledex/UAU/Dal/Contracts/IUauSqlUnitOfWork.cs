using System;

namespace Talledex.UAU.Dal.Contracts
{
    /// <summary>
    /// Disposable session; wrap each use in a using block, as RabbitMQSetup does.
    /// </summary>
    public interface IUauSqlUnitOfWork : IDisposable
    {
        I NewService<I>() where I : class;
        void Commit();
        void Begin();
        /// <summary>
        /// Reports whether Begin has been called and the work has not yet been committed or
        /// aborted.
        /// </summary>
        bool IsBeginOpen();
        void Abort();

        /// <summary>
        /// Identifica se a instancia UAU foi iniciada fora do WCF
        /// </summary>
        string IdConnection { get; }

        /// <summary>
        /// Identifica a conexão utilizada na instancia da UAU
        /// </summary>
        string Id { get; }

        /// <summary>
        /// identar switches on indented output.
        /// </summary>
        string JsonSerializer<T>(T value, bool identar = false) where T : class;
        T JsonDeserializer<T>(string value) where T : class;
    }
}

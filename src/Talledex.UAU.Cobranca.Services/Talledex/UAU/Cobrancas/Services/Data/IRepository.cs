using System;

namespace Talledex.UAU.Cobrancas.Services.Data
{
    /// <summary>
    /// Repositório de um agregado.
    /// </summary>
    public interface IRepository<T> : IDisposable where T : IAggregateRoot
    {
    }
}

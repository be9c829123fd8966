using System;

namespace Talledex.UAU.Cobranca.Services.Interfaces
{
    /// <summary>
    /// Requisição de emissão de boleto digital BIB.
    /// </summary>
    public interface IBoletoBIB : IDisposable
    {
    }
}

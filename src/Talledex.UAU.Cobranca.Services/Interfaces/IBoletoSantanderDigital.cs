using System;

namespace Talledex.UAU.Cobranca.Services.Interfaces
{
    /// <summary>
    /// Requisição de emissão de boleto digital Santander.
    /// </summary>
    public interface IBoletoSantanderDigital : IDisposable
    {
    }
}

using System;

namespace Talledex.UAU.Cobranca.Services.Interfaces
{
    /// <summary>
    /// Requisição Socinal (credenciamento de conta, emissão de cobrança).
    /// </summary>
    public interface IBoletoSocinal : IDisposable
    {
    }
}

using System;

namespace Talledex.UAU.Cobranca.Services.Interfaces
{
    /// <summary>
    /// Requisição de emissão de boleto digital Sicoob.
    /// </summary>
    public interface IBoletoSicoobDigital : IDisposable
    {
    }
}

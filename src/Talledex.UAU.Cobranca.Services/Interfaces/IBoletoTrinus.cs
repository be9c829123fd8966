using System;

namespace Talledex.UAU.Cobranca.Services.Interfaces
{
    /// <summary>
    /// Requisição de emissão de boleto digital Trinus.
    /// </summary>
    public interface IBoletoTrinus : IDisposable
    {
    }
}

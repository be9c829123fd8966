using System;

namespace Talledex.UAU.Cobranca.Services.Interfaces
{
    /// <summary>
    /// Modelo de requisição Pix de um banco (cobrança, webhook).
    /// </summary>
    public interface IPix : IDisposable
    {
    }
}

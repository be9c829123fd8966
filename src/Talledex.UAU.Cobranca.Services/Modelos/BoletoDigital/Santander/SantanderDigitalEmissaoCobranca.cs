/*
 * Holds one Santander digital boleto payload behind IBoletoSantanderDigital. The payload is typed
 * as an interface, so any implementation can be assigned.
 */
using System;
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Cobranca.Services.Interfaces.BoletoDigital;
using Newtonsoft.Json;
using Dradevio.Utils;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander
{
    /// <summary>
    /// Requisição de registro de boleto
    /// </summary>
    public class SantanderDigitalEmissaoCobranca : IBoletoSantanderDigital
    {
        public IDTOBoletoSantanderDigital boleto { get; set; }

        /// <summary>
        /// Releases nothing: it only tells the GC to skip finalization, so calling it more than
        /// once is harmless.
        /// </summary>
        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }
    }
}

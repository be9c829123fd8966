/*
 * Wraps one IBoletoSocinalDto under boleto as an IBoletoSocinal, and its Dispose only suppresses
 * finalization.
 */
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using System;

namespace Talledex.UAU.Cobranca.Services.Modelos
{
    public class SocinalEmissaoCobranca : IBoletoSocinal
    {
        public IBoletoSocinalDto boleto { get; set; }
        
        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }
    }
}

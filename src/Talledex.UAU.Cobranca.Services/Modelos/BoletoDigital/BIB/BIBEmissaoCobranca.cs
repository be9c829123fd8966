using System;
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BIB;
using Talledex.UAU.Cobranca.Services.Interfaces.BoletoDigital;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BIB;

/// <summary>
/// Wraps BIB slip data. As with the BTG wrapper, Dispose only suppresses finalization.
/// </summary>
public class BIBEmissaoCobranca : IBoletoBIB
{
    /// <summary>
    /// Gets or sets the value of the boleto property.
    /// </summary>
    public IDTODadosBoletoBIB boleto { get; set; }

    /// <summary>
    /// Executes the 'Dispose' operation.
    /// </summary>
    public void Dispose()
    {
        GC.SuppressFinalize(this);
    }
}

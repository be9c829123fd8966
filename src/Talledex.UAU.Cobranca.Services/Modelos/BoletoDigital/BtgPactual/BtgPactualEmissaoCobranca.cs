using System;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual;
using Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual;

/// <summary>
/// Carries one BTG collection request through the boleto property. Dispose only suppresses
/// finalization and releases nothing, so disposing leaves boleto as it was.
/// </summary>
public class BtgPactualEmissaoCobranca
{
    /// <summary>
    /// Gets or sets the value of the boleto property.
    /// </summary>
    public IDTOBtgCollectionRequest boleto { get; set; }

    /// <summary>
    /// Executes the 'Dispose' operation.
    /// </summary>
    public void Dispose()
    {
        // The class declares no finalizer, so this call has no effect on cleanup.
        GC.SuppressFinalize(this);
    }
}

using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual.ObjetoDeValor;
using System.Collections.Generic;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual.ObjetoDeValor;

/// <summary>
/// A page of BTG collection results. When _links.next is null, there are no more pages to follow.
/// </summary>
public class RespostaCobrancaBoletoDigitalBTGRoot
{
    /// <summary>
    /// Gets or sets the value of the data property.
    /// </summary>
    public List<RespostaCobrancaBoletoDigitalBTG> data { get; set; }

    /// <summary>
    /// Gets or sets the value of the _links property.
    /// </summary>
    public Links _links { get; set; }
}

public class Links
{
    /// <summary>
    /// Gets or sets the value of the next property.
    /// </summary>
    public Link next { get; set; }

    /// <summary>
    /// Gets or sets the value of the previous property.
    /// </summary>
    public Link previous { get; set; }
}

public class Link
{
    /// <summary>
    /// Gets or sets the value of the href property.
    /// </summary>
    public string href { get; set; }

    /// <summary>
    /// Gets or sets the value of the method property.
    /// </summary>
    public string method { get; set; }

    /// <summary>
    /// Gets or sets the value of the type property.
    /// </summary>
    public string type { get; set; }
}

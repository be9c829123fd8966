using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander.ObjetoDeValor;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander.ObjetoDeValor;

/// <summary>
/// Holds a Santander workspace record. The same shape also carries the underscore-prefixed error
/// fields, so a single deserialization target serves both outcomes. A caller can tell them apart by
/// checking whether id or _errorCode is set.
/// </summary>
public class RespostaSantanderWorkspace
{
    /// <summary>
    /// Gets or sets the value of the id property.
    /// </summary>
    public string id { get; set; }

    /// <summary>
    /// Gets or sets the value of the type property.
    /// </summary>
    public string type { get; set; }

    /// <summary>
    /// Gets or sets the value of the status property.
    /// </summary>
    public string status { get; set; }

    /// <summary>
    /// Gets or sets the value of the description property.
    /// </summary>
    public string description { get; set; }

    /// <summary>
    /// Gets or sets the value of the webhookURL property.
    /// </summary>
    public string webhookURL { get; set; }

    /// <summary>
    /// Gets or sets the value of the bankSlipBillingWebhookActive property.
    /// </summary>
    public bool bankSlipBillingWebhookActive { get; set; }

    /// <summary>
    /// Gets or sets the value of the pixBillingWebhookActive property.
    /// </summary>
    public bool pixBillingWebhookActive { get; set; }

    /// <summary>
    /// Gets or sets the value of the _errorCode property.
    /// </summary>
    public int _errorCode { get; set; }

    /// <summary>
    /// Gets or sets the value of the _message property.
    /// </summary>
    public string _message { get; set; }

    /// <summary>
    /// Gets or sets the value of the _details property.
    /// </summary>
    public string _details { get; set; }

    /// <summary>
    /// Gets or sets the value of the _timestamp property.
    /// </summary>
    public DateTime _timestamp { get; set; }

    /// <summary>
    /// Gets or sets the value of the _traceId property.
    /// </summary>
    public string _traceId { get; set; }

    /// <summary>
    /// Gets or sets the value of the _errors property.
    /// </summary>
    public List<MensagensErroSantander> _errors { get; set; }
}

using System;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual.ObjetoDeValor;
using System.Collections.Generic;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual.ObjetoDeValor;

/// <summary>
/// One collection as returned by a BTG query. amount is decimal while amountPaid is double. The
/// non-nullable dates, such as paidAt and settledAt, read as DateTime.MinValue when the JSON omits
/// them.
/// </summary>
public class RespostaCobrancaBoletoDigitalBTG
{
    /// <summary>
    /// Gets or sets the value of the amount property.
    /// </summary>
    public decimal amount { get; set; }

    /// <summary>
    /// Gets or sets the value of the amountPaid property.
    /// </summary>
    public double amountPaid { get; set; }

    /// <summary>
    /// Gets or sets the value of the batchId property.
    /// </summary>
    public string batchId { get; set; }

    /// <summary>
    /// Gets or sets the value of the collectionId property.
    /// </summary>
    public string collectionId { get; set; }

    /// <summary>
    /// Gets or sets the value of the correlationId property.
    /// </summary>
    public string correlationId { get; set; }

    /// <summary>
    /// Gets or sets the value of the createdAt property.
    /// </summary>
    public DateTime createdAt { get; set; }

    /// <summary>
    /// Gets or sets the value of the description property.
    /// </summary>
    public string description { get; set; }

    /// <summary>
    /// Gets or sets the value of the detail property.
    /// </summary>
    public Detail detail { get; set; }

    /// <summary>
    /// Gets or sets the value of the deliveryMediums property.
    /// </summary>
    public List<string> deliveryMediums { get; set; }

    /// <summary>
    /// Gets or sets the value of the discounts property.
    /// </summary>
    public List<Discount> discounts { get; set; }

    /// <summary>
    /// Gets or sets the value of the dueDate property.
    /// </summary>
    public DateTime dueDate { get; set; }

    /// <summary>
    /// Gets or sets the value of the fine property.
    /// </summary>
    public Fine fine { get; set; }

    /// <summary>
    /// Gets or sets the value of the interest property.
    /// </summary>
    public Interest interest { get; set; }

    /// <summary>
    /// Gets or sets the value of the overDueDate property.
    /// </summary>
    public DateTime overDueDate { get; set; }

    /// <summary>
    /// Gets or sets the value of the paidAt property.
    /// </summary>
    public DateTime paidAt { get; set; }

    /// <summary>
    /// Gets or sets the value of the payee property.
    /// </summary>
    public Payee payee { get; set; }

    /// <summary>
    /// Gets or sets the value of the payer property.
    /// </summary>
    public Payer payer { get; set; }

    /// <summary>
    /// Gets or sets the value of the settledAt property.
    /// </summary>
    public DateTime settledAt { get; set; }

    /// <summary>
    /// Gets or sets the value of the status property.
    /// </summary>
    public string status { get; set; }

    /// <summary>
    /// Gets or sets the value of the tags property.
    /// </summary>
    public Dictionary<string, object> tags { get; set; }

    /// <summary>
    /// Gets or sets the value of the type property.
    /// </summary>
    public string type { get; set; }

    /// <summary>
    /// Gets or sets the value of the updatedAt property.
    /// </summary>
    public DateTime updatedAt { get; set; }
}

public class Interest
{
    /// <summary>
    /// Gets or sets the value of the startDate property.
    /// </summary>
    public DateTime startDate { get; set; }

    /// <summary>
    /// Gets or sets the value of the type property.
    /// </summary>
    public string type { get; set; }

    /// <summary>
    /// Gets or sets the value of the value property.
    /// </summary>
    public decimal value { get; set; }
}

public class Fine
{
    /// <summary>
    /// Gets or sets the value of the startDate property.
    /// </summary>
    public DateTime startDate { get; set; }

    /// <summary>
    /// Gets or sets the value of the type property.
    /// </summary>
    public string type { get; set; }

    /// <summary>
    /// Gets or sets the value of the value property.
    /// </summary>
    public decimal value { get; set; }
}

/// <summary>
/// limitDate is nullable, so a missing or null limit stays null instead of becoming
/// DateTime.MinValue.
/// </summary>
public class Discount
{
    /// <summary>
    /// Gets or sets the value of the limitDate property.
    /// </summary>
    public DateTime? limitDate { get; set; }

    /// <summary>
    /// Gets or sets the value of the type property.
    /// </summary>
    public string type { get; set; }

    /// <summary>
    /// Gets or sets the value of the value property.
    /// </summary>
    public decimal value { get; set; }
}

public class Payee
{
    /// <summary>
    /// Gets or sets the value of the bankCode property.
    /// </summary>
    public string bankCode { get; set; }

    /// <summary>
    /// Gets or sets the value of the branchCode property.
    /// </summary>
    public string branchCode { get; set; }

    /// <summary>
    /// Gets or sets the value of the name property.
    /// </summary>
    public string name { get; set; }

    /// <summary>
    /// Gets or sets the value of the number property.
    /// </summary>
    public string number { get; set; }

    /// <summary>
    /// Gets or sets the value of the personType property.
    /// </summary>
    public string personType { get; set; }

    /// <summary>
    /// Gets or sets the value of the taxId property.
    /// </summary>
    public string taxId { get; set; }
}

/// <summary>
/// This Detail adds automaticPix and drops protest compared with the request-side Detail in the
/// BtgPactual namespace.
/// </summary>
public class Detail
{
    /// <summary>
    /// Gets or sets the value of the automaticPix property.
    /// </summary>
    public AutomaticPix automaticPix { get; set; }

    /// <summary>
    /// Gets or sets the value of the badCredit property.
    /// </summary>
    public BadCredit badCredit { get; set; }

    /// <summary>
    /// Gets or sets the value of the barCode property.
    /// </summary>
    public string barCode { get; set; }

    /// <summary>
    /// Gets or sets the value of the digitableLine property.
    /// </summary>
    public string digitableLine { get; set; }

    /// <summary>
    /// Gets or sets the value of the emv property.
    /// </summary>
    public string emv { get; set; }

    /// <summary>
    /// Gets or sets the value of the externalId property.
    /// </summary>
    public string externalId { get; set; }

    /// <summary>
    /// Gets or sets the value of the documentNumber property.
    /// </summary>
    public string documentNumber { get; set; }

    /// <summary>
    /// Gets or sets the value of the ourNumber property.
    /// </summary>
    public string ourNumber { get; set; }

    /// <summary>
    /// Gets or sets the value of the pixKey property.
    /// </summary>
    public string pixKey { get; set; }

    /// <summary>
    /// Gets or sets the value of the txId property.
    /// </summary>
    public string txId { get; set; }
}

public class BadCredit
{
    /// <summary>
    /// Gets or sets the value of the issueDate property.
    /// </summary>
    public DateTime? issueDate { get; set; }

    /// <summary>
    /// Gets or sets the value of the type property.
    /// </summary>
    public string type { get; set; }
}

public class AutomaticPix
{
    /// <summary>
    /// Gets or sets the value of the authorizationId property.
    /// </summary>
    public string authorizationId { get; set; }
}

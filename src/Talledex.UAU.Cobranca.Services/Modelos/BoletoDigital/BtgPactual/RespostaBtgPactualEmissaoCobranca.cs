using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual;

/// <summary>
/// Response to a BTG collection issuance. amounts are decimal, unlike the double values in the
/// request DTOs, so a round trip converts between the two types. The DateTime fields fall back to
/// DateTime.MinValue when the JSON omits them.
/// </summary>
public class RespostaBtgPactualEmissaoCobranca
{
    /// <summary>
    /// Gets or sets the value of the automaticBadCreditException property.
    /// </summary>
    public bool automaticBadCreditException { get; set; }

    /// <summary>
    /// Gets or sets the value of the amount property.
    /// </summary>
    public decimal amount { get; set; }

    /// <summary>
    /// Gets or sets the value of the collectionId property.
    /// </summary>
    public string collectionId { get; set; }

    /// <summary>
    /// Gets or sets the value of the createdAt property.
    /// </summary>
    public DateTime createdAt { get; set; }

    /// <summary>
    /// Gets or sets the value of the detail property.
    /// </summary>
    public Detail detail { get; set; }

    /// <summary>
    /// Gets or sets the value of the deliveryMediums property.
    /// </summary>
    public List<object> deliveryMediums { get; set; }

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
    /// Gets or sets the value of the origin property.
    /// </summary>
    public string origin { get; set; }

    /// <summary>
    /// Gets or sets the value of the overDueDate property.
    /// </summary>
    public DateTime overDueDate { get; set; }

    /// <summary>
    /// Gets or sets the value of the payee property.
    /// </summary>
    public Payee payee { get; set; }

    /// <summary>
    /// Gets or sets the value of the payer property.
    /// </summary>
    public Payer payer { get; set; }

    /// <summary>
    /// Gets or sets the value of the status property.
    /// </summary>
    public string status { get; set; }

    /// <summary>
    /// Gets or sets the value of the tags property.
    /// </summary>
    public Dictionary<string, object> tags { get; set; }

    /// <summary>
    /// Gets or sets the value of the timelineException property.
    /// </summary>
    public bool timelineException { get; set; }

    /// <summary>
    /// Gets or sets the value of the type property.
    /// </summary>
    public string type { get; set; }

    /// <summary>
    /// Gets or sets the value of the updatedAt property.
    /// </summary>
    public DateTime updatedAt { get; set; }
}

/// <summary>
/// Interest, Fine, Discount, Payee, Payer, Detail, BadCredit and Protest here live in the
/// BtgPactual namespace. Classes with the same names in the ObjetoDeValor namespace have different
/// members, so which using directive is in scope decides which type binds.
/// </summary>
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
/// Unlike the ObjetoDeValor Discount, this class has no limitDate, so any limitDate in the JSON is
/// ignored when deserializing into it.
/// </summary>
public class Discount
{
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
/// The Address type used here is not declared among these models, so its shape comes from
/// elsewhere.
/// </summary>
public class Payer
{
    /// <summary>
    /// Gets or sets the value of the address property.
    /// </summary>
    public Address address { get; set; }

    /// <summary>
    /// Gets or sets the value of the email property.
    /// </summary>
    public string email { get; set; }

    /// <summary>
    /// Gets or sets the value of the name property.
    /// </summary>
    public string name { get; set; }

    /// <summary>
    /// Gets or sets the value of the personType property.
    /// </summary>
    public string personType { get; set; }

    /// <summary>
    /// Gets or sets the value of the taxId property.
    /// </summary>
    public string taxId { get; set; }
}

public class Detail
{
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
    /// Gets or sets the value of the protest property.
    /// </summary>
    public Protest protest { get; set; }

    /// <summary>
    /// Gets or sets the value of the txId property.
    /// </summary>
    public string txId { get; set; }
}

public class BadCredit
{
    /// <summary>
    /// Gets or sets the value of the type property.
    /// </summary>
    public string type { get; set; }
}

public class Protest
{
    /// <summary>
    /// Gets or sets the value of the type property.
    /// </summary>
    public string type { get; set; }
}

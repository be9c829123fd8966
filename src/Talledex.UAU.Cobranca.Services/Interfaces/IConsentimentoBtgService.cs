/*
 * Contract that sends company, user, customer, consent-term, tenant and origin data to the bank
 * and returns an IResultado.
 */
namespace Talledex.UAU.Cobranca.Services.Interfaces
{
    public interface IConsentimentoBtgService
    {
        IResultado EnvioBancoConsentimento(string companyDocument, string companyName, string userSystem, string userName, string userEmail, string customerCode, string consentTerm, string tenantPlatform, string origin);
    }
}

/*
 * Holds the final beneficiary of a Sicoob boleto as two strings: document number and name.
 */
namespace Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital
{
    public interface IBeneficiarioFinalSicoobDigital
    {
        string numeroCpfCnpj { get; set; }
        string nome { get; set; }
    }
}

/*
 * Carries the beneficiary identifier as a single text field for JSON mapping.
 */
namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Itau.ObjetoDeValorV2
{
    public class BeneficiarioV2
    {
        public string id_beneficiario { get; set; }
    }
}

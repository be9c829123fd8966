/*
 * Holds a Sicoob final beneficiary's document number and name as PascalCase properties.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.SicoobDigital.ObjetoDeValor
{
    public interface IBeneficiarioFinal
    {
        string NumeroCpfCnpj { get; set; }
        string Nome { get; set; }
    }
}

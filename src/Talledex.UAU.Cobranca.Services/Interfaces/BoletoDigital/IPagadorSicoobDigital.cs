/*
 * Describes the Sicoob boleto payer; every field, including the document number and postal code,
 * is a string, so input formatting is kept as given.
 */
namespace Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital
{
    public interface IPagadorSicoobDigital
    {
        string numeroCpfCnpj { get; set; }
        string nome { get; set; }
        string endereco { get; set; }
        string bairro { get; set; }
        string cidade { get; set; }
        string cep { get; set; }
        string uf { get; set; }
        string email { get; set; }
    }
}

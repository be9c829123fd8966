/*
 * Holds a Trinus payer address; the postal code is a string, so its formatting is kept as given.
 */
namespace Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital
{
    public interface IDTOEnderecoTrinus
    {
        string nome_logradouro { get; set; }
        string nome_bairro { get; set; }
        string nome_cidade { get; set; }
        string sigla_uf { get; set; }
        string numero_cep { get; set; }
    }
}

/*
 * Describes a Sicoob payer with PascalCase properties; every field, including the document number,
 * postal code and state, is a string.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.SicoobDigital.ObjetoDeValor
{
    public interface IPagador
    {
        string NumeroCpfCnpj { get; set; }
        string Nome { get; set; }
        string Endereco { get; set; }
        string Bairro { get; set; }
        string Cidade { get; set; }
        string Cep { get; set; }
        string Uf { get; set; }
        string Email { get; set; }
    }
}

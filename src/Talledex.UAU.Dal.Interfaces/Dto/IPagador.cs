/*
 * Declares a payer as twelve string properties covering name, email, phone, CpfCnpj, TipoPessoa
 * and an address split into parts; because Numero and Cep are strings, leading zeros and any
 * formatting are kept as given.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IPagador
    {
        string Nome { get; set; }
        string Email { get; set; }
        string Telefone { get; set; }
        string CpfCnpj { get; set; }
        string TipoPessoa { get; set; }
        string Endereco { get; set; }
        string Numero { get; set; }
        string Complemento { get; set; }
        string Bairro { get; set; }
        string Cidade { get; set; }
        string Uf { get; set; }
        string Cep { get; set; }
    }
}

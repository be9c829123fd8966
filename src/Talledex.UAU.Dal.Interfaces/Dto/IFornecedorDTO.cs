/*
 * Supplier summary with numeric code, name, document and address, bairro, city and UF as strings.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IFornecedorDTO
    {
        int Codigo { get; set; }
        string Nome { get; set; }
        string Documento { get; set; }
        string Endereco { get; set; }
        string Bairro { get; set; }
        string Cidade { get; set; }
        string UF { get; set; }

    }
}

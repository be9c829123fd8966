/*
 * Contract for a record pairing an integer Empresa and a string Obra, each with its description,
 * plus a Numero and its Descricao.
 */
namespace Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas
{
    public interface IDtoMeiosRecebimento
    {
        int Empresa { get; set; }
        string DescricaoEmpresa { get; set; }
        string Obra { get; set; }
        string DescricaoObra { get; set; }
        int Numero { get; set; }
        string Descricao { get; set; }
    }
}

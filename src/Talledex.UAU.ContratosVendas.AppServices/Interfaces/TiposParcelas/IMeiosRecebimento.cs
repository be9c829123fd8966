/*
 * Row shape for ConsultaMeiosRecebimento<T>: a receipt method number and description, with its
 * company and work and their descriptions.
 */
namespace Talledex.UAU.ContratosVendas.AppServices.Interfaces.TiposParcelas
{
    public interface IMeiosRecebimento
    {
        int Empresa { get; set; }
        string DescricaoEmpresa { get; set; }
        string Obra { get; set; }
        string DescricaoObra { get; set; }
        int Num_Mdr { get; set; }
        string Descricao_Mdr { get; set; }
    }
}

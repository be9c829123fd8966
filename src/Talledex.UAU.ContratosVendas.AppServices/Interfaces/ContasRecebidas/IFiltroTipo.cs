/*
 * Holds five nullable bool options, so null can mean "unset", which is distinct from false.
 */
namespace Talledex.UAU.ContratosVendas.AppServices.Interfaces.ContasRecebidas
{
    public interface IFiltroTipo
    {
        bool? Vendas { get; set; }
        bool? TransFinanc { get; set; }
        bool? VendasETransFinanc { get; set; }
        bool? Geral { get; set; }
        bool? Individual { get; set; }
    }
}

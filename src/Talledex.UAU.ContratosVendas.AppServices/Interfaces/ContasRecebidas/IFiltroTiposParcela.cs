/*
 * Row shape for ConsultarTiposParcela<T>: a text code and its description.
 */
namespace Talledex.UAU.ContratosVendas.AppServices.Interfaces.ContasRecebidas
{
    public interface IFiltroTiposParcela
    {
        string Codigo { get; set; }
        string Descricao { get; set; }
    }
}

/*
 * Row shape for Cap_cger records: a text code and its description.
 */
namespace Talledex.UAU.ContratosVendas.AppServices.Interfaces.TiposParcelas
{
    public interface ICap
    {
        string Codigo_cger { get; set; }
        string Desc_cger { get; set; }
    }
}

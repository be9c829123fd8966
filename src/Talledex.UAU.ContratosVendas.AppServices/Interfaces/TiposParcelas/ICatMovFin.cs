/*
 * Row shape for Catmovfin records: a text code and its description.
 */
namespace Talledex.UAU.ContratosVendas.AppServices.Interfaces.TiposParcelas
{
    public interface ICatMovFin
    {
        string Codigo_cmf { get; set; }
        string Desc_cmf { get; set; }
    }
}

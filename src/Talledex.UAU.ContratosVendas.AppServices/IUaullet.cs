/*
 * Code/description pair in which the code may be null.
 */
namespace Talledex.UAU.ContratosVendas.AppServices
{
    public interface IUaullet
    {
        int? Codigo { get; set; }
        string Descricao { get; set; }
    }
}

/*
 * Holds an int number and two text columns, with no attributes or base interface.
 */
namespace Talledex.UAU.Dal.Interfaces.Entity
{
    public interface ICodigoServicoFiscal
    {
        int Num_csf { get; set; }
        string CodigoCsrf_csf { get; set; }
        string Descr_csf { get; set; }
    }
}

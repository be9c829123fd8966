/*
 * Declares a plain property contract with no Table attribute and no IDataBase base, carrying one
 * nested ICodigoServicoFiscal object beside its four scalar properties.
 */
namespace Talledex.UAU.Dal.Interfaces.Entity
{
    public interface IComposicoes
    {
        string Cod_comp { get; set; }
        string Descr_comp { get; set; }
        string Unid_comp { get; set; }
        int NumCsf_comp { get; set; }
        ICodigoServicoFiscal CodigoServicoFiscal { get; set; }
    }
}

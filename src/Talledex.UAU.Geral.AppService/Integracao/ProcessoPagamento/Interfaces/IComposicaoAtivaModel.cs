/*
 * Contract with three strings of its own plus ICodigoServicoFiscalModel's int and two strings,
 * copied flat rather than nested.
 */
namespace Talledex.UAU.Geral.AppService.Integracao.ProcessoPagamento.Interfaces
{
    public interface IComposicaoAtivaModel
    {
        string Cod_comp { get; set; }
        string Descr_comp { get; set; }
        string Unid_comp { get; set; }
        int NumCsf_comp { get; set; }
        string CodigoCsrf_csf { get; set; }
        string Descr_csf { get; set; }
    }
}

/*
 * Contract of an int key and two strings, whose strings reappear by name in IComposicaoAtivaModel.
 */
namespace Talledex.UAU.Geral.AppService.Integracao.ProcessoPagamento.Interfaces
{
    public interface ICodigoServicoFiscalModel
    {
        int Num_csf { get; set; } 
        string CodigoCsrf_csf { get; set; }
        string Descr_csf { get; set; }
    }
}

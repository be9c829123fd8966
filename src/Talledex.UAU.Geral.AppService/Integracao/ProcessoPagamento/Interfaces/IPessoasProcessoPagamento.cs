/*
 * Contract of a nullable int code and two strings; IProcessoPagamentoModel holds two of these.
 */
namespace Talledex.UAU.Geral.AppService.Integracao.ProcessoPagamento.Interfaces
{
    public interface IPessoasProcessoPagamento
    {
        int? Cod_pes { get; set; }
        string Nome_pes { get; set; }
        string TipoPes_descr { get; set; }
    }
}

/*
 * Summary of one direct faturamento: its value, process number, origin type text, supplier text
 * and location.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IDetalhesFaturamentoDiretoDto
    {
        double ValorFaturamento { get; set; }
        int Processo { get; set; }
        string DescTipoOrigem { get; set; }
        string DescFornecedor { get; set; }
        string Localizacao { get; set; }
    }
}

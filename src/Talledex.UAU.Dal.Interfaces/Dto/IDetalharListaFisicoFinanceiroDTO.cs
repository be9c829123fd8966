/*
 * Describes one line of a fisico-financeiro listing: the purchase insumo and the budget insumo,
 * each with code and description, and the amounts Orcado, Vinculado, Saldo, Pedido, Compra and
 * Contrato. It also carries PercentualConsumido and the company, obra, product, contract, item and
 * servico keys.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IDetalharListaFisicoFinanceiroDTO
    {
        string CodigoIns { get; set; }
        string DescricaoInsCompra { get; set; }
        /// <summary>
        /// PercentualConsumido is held as its own value; nothing here derives it from Orcado or
        /// Vinculado.
        /// </summary>
        double PercentualConsumido { get; set; }
        double Orcado { get; set; }
        double Vinculado { get; set; }
        double Saldo { get; set; }
        string CodigoInsOrc { get; set; }
        string DescricaoInsOrc { get; set; }
        string Controle { get; set; }
        string Unidade { get; set; }
        short Empresa { get; set; }
        string Obra { get; set; }
        int ProdutoPL { get; set; }
        int ContratoPL { get; set; }
        string Item { get; set; }
        string DescricaoItem { get; set; }
        string Servico { get; set; }
        string DescricaoServico { get; set; }
        string InsumoPL { get; set; }
        double Pedido { get; set; }
        double Compra { get; set; }
        double Contrato { get; set; }
        /// <summary>
        /// CasasDecimais is an int, unlike the byte decimal-place fields of the faturamento DTOs.
        /// </summary>
        int CasasDecimais { get; set; }

    }
}

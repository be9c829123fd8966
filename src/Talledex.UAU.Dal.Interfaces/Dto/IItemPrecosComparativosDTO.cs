/*
 * Comparison prices for one item: minimum, general minimum, direct faturamento minimum and meta,
 * each a double price with a supplier string.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IItemPrecosComparativosDTO
    {
        string CodItem { get; set; }
        string DescItem { get; set; }
        double PrecoMin { get; set; }
        string FornPrecoMin { get; set; }
        double PrecoMinGeral { get; set; }
        string FornPrecoMinGeral { get; set; }
        double PrecoMinimoFatDir { get; set; }
        string FornPrecoFat { get; set; }
        double PrecoMeta { get; set; }
        string FornPrecoMeta { get; set; }

    }
}

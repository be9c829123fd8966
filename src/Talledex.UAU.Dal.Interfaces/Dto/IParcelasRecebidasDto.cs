/*
 * Extends IDataBase with company, work, sale, Mapa and Parcela keys, four decimal values,
 * ReferenciaExterna, TipoParcela and IdUnicoParcelaCerc, matching IParcelasAReceberDto member for
 * member.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IParcelasRecebidasDto : IDataBase
    {
        int Empresa { get; set; }
        string Obra { get; set; }
        int Venda { get; set; }
        int Mapa { get; set; }
        decimal Juros { get; set; }
        decimal Correcao { get; set; }
        decimal ValorPresenteParcela { get; set; }
        decimal ValorCorrigido { get; set; }
        string ReferenciaExterna { get; set; }
        int Parcela { get; set; }
        string TipoParcela { get; set; }
        string IdUnicoParcelaCerc { get; set; }
    }
}

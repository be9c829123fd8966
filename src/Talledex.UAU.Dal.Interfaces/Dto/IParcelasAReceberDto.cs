/*
 * Extends IDataBase with company, work, sale, Mapa and Parcela keys, decimal Juros, Correcao,
 * ValorPresenteParcela and ValorCorrigido, ReferenciaExterna, TipoParcela and IdUnicoParcelaCerc;
 * its members match IParcelasRecebidasDto name for name and type for type.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IParcelasAReceberDto : IDataBase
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

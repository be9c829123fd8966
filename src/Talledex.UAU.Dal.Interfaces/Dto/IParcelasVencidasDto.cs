/*
 * Extends IDataBase with the first eight members of IParcelasAReceberDto, except that Mapa is long
 * rather than int, and has no reference, installment or type members.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IParcelasVencidasDto : IDataBase
    {
        int Empresa { get; set; }
        string Obra { get; set; }
        int Venda { get; set; }
        long Mapa { get; set; }
        decimal Juros { get; set; }
        decimal Correcao { get; set; }
        decimal ValorPresenteParcela { get; set; }
        decimal ValorCorrigido { get; set; }
    }
}

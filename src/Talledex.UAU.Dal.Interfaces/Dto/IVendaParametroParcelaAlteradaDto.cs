/*
 * Holds Empresa, Obra and NumeroVenda, plus the int NumeroMapa and the text RefExtEmpreendimento,
 * extending the three values of IVendaParametroCalculoDto.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IVendaParametroParcelaAlteradaDto : IDataBase
    {
        int Empresa { get; set; }
        string Obra { get; set; }
        int NumeroVenda { get; set; }
        int NumeroMapa { get; set; }
        string RefExtEmpreendimento { get; set; }
    }
}

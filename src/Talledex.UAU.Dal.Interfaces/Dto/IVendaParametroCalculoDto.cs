/*
 * Groups Empresa, obra and numeroVenda, the same three values that
 * IVendaParametroParcelaAlteradaDto names with different casing.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IVendaParametroCalculoDto : IDataBase
    {
        int Empresa { get; set; }
        string obra { get; set; }
        int numeroVenda { get; set; }
    }
}

/*
 * Adds only the text HistLanc_vdi on top of IDataBase.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IVendaDescontoImpostoDto : IDataBase
    {
        string HistLanc_vdi { get; set; }
    }
}

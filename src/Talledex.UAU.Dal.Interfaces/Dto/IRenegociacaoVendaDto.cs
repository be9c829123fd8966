/*
 * Identifies, on IDataBase, a sale by company, obra, sale and history numbers, plus a map number.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IRenegociacaoVendaDto : IDataBase
    {
        int Empresa { get; set; }
        string Obra { get; set; }
        int VendaHist { get; set; }
        int Venda { get; set; }

        int NumMapa { get; set; }
    }
}

/*
 * Plain settable filter holding company, site, sale and installment numbers, with only the type
 * defaults.
 */
namespace Talledex.UAU.Dal.Contracts.Services
{
    public class VendaCarteiraFiltro
    {
        public short Empresa { get; set; }
        public string Obra { get; set; }
        public int NumVenda { get; set; }
        public int NumParcela { get; set; }
        public int NumParcelaGeral { get; set; }
    }
}

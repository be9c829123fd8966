/*
 * Declares a link row between Contrato, with a nullable int ItemContrato, and a set of ContratoPL,
 * ProdutoPL, ServPL, InsumoPL and ItemPL. Every one of these except ItemPL is paired with a Desc*
 * text, and Saldo and TotalVinculado are double.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IVinculoPLContrato : IDataBase
    {
        int Contrato { get; set; }
        int? ItemContrato { get; set; }
        int ContratoPL { get; set; }
        string DescContratoPL { get; set; }
        int ProdutoPL { get; set; }
        string DescProdutoPL { get; set; }
        string ServPL { get; set; }
        string DescServicoPL { get; set; }
        string InsumoPL { get; set; }
        string DescInsumoPL { get; set; }
        string ItemPL { get; set; }
        double Saldo { get; set; }
        double TotalVinculado { get; set; }
    }
}

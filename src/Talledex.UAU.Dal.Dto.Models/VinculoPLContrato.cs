/*
 * Holds thirteen settable values for IVinculoPLContrato, with no logic.
 */
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
  public class VinculoPLContrato : IVinculoPLContrato
  {
    public int Contrato { get; set; }
    /// <summary>
    /// ItemContrato is the only nullable integer, so an absent value reads as null rather than
    /// zero.
    /// </summary>
    public int? ItemContrato { get; set; }
    public int ContratoPL { get; set; }
    public string DescContratoPL { get; set; }
    public int ProdutoPL { get; set; }
    public string DescProdutoPL { get; set; }
    public string ServPL { get; set; }
    public string DescServicoPL { get; set; }
    public string InsumoPL { get; set; }
    public string DescInsumoPL { get; set; }
    public string ItemPL { get; set; }
    /// <summary>
    /// Saldo and TotalVinculado are double rather than decimal, so sums of them can pick up binary
    /// rounding error.
    /// </summary>
    public double Saldo { get; set; }
    public double TotalVinculado { get; set; }
  }
}

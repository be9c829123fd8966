/*
 * Mutable record of one planning link: input, product, contract, item, service, type, quantity,
 * price, proportion and month. G1G2 decides in ProcessoAgrupadoCif.Acumular whether quantity or
 * price is summed.
 */
using System;

namespace Talledex.UAU.TeldeLin.HCM.Classes
{
  public class VinculosPlanejamento
  {
    public string Insumo { get; set; }
    public int CodigoProduto { get; set; }
    public int Contrato { get; set; }
    public string Item { get; set; }
    public double Quantidade { get; set; }
    public double Preco { get; set; }
    public string Servico { get; set; }
    public TypeSafeTipoInsumo Tipo { get; set; }
    public decimal Proporcao { get; set; }
    private DateTime mesPlanejamento;
    public DateTime MesPlanejamento
    {
      get
      {
        return this.mesPlanejamento;
      }
      set
      {
        // Drops the day and time, so any moment on day 17 at 14:00 becomes day 1 at midnight of
        // the same month, with Kind Unspecified.
        this.mesPlanejamento = new DateTime(value.Year, value.Month, 1);
      }
    }
    public EnumTipoControle G1G2 { get; set; }
  }
}

/*
 * Mutable record holding company, obra, budget number, two input codes, a double percentage and
 * tVencimento.
 */
namespace Talledex.UAU.TeldeLin.HCM.Classes
{
  public class DescontosInsumoOrc
  {
    public short empresa { get; set; }

    public string obra { get; set; }

    public int orcamento { get; set; }

    public string insumoOrc { get; set; }

    public string insumoDesc { get; set; }

    public double porcDesc { get; set; }

    public string tVencimento { get; set; }
  }
}

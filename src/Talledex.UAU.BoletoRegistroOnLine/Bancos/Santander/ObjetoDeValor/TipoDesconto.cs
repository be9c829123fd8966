/*
 * Discount modes; zero, the enum default, means no discount (Isento).
 */
namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Santander.ObjetoDeValor
{
  public enum TipoDesconto
  {
    Isento = 0,
    ValorFixoAteAData = 1,
    PercentualAteAData = 2,
    ValorPorAntecipacaoDiaCorrido = 3
  }
}

/*
 * How a payment may relate to the registered amount; numbering starts at one.
 */
namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Santander.ObjetoDeValor
{
  public enum TipoPagamento
  {
    ConformeRegistro = 1,
    Divergente = 2,
    Parcial = 3
  }
}

/*
 * Says whether an amount is a percentage or a value; zero matches neither member.
 */
namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Santander.ObjetoDeValor
{
  public enum TipoValor
  {
    Percentual = 1,
    Valor = 2
  }
}

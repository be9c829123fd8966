/*
 * Selects test or production; default(Ambiente), which is zero, matches neither member.
 */
namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Santander.ObjetoDeValor
{
  public enum Ambiente
  {
    Teste = 1,
    Producao = 2
  }
}

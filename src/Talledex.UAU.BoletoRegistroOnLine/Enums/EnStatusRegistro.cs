/*
 * Online registration statuses as explicit codes, with no member between 1 and 5.
 */
namespace Talledex.UAU.BoletoRegistroOnLine.Enums
{
  public enum EnStatusRegistro
  {
    Normal = 0,
    RegistroOnLine = 6,
    FalhaConexao = 7,
    Recusado = 8,
    Pendente = 9
  }
}

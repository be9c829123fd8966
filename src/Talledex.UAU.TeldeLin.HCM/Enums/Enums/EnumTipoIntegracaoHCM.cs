/*
 * Three integration kinds pinned to the explicit values 0, 1 and 2.
 */
namespace Talledex.UAU.TeldeLin.HCM.Enums.Enums
{
  public enum EnumTipoIntegracaoHCM
  {
    PESSOAS = 0,
    FINANCEIRO = 1,
    CONTABIL = 2
  }
}

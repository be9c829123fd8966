/*
 * Integration kinds numbered 0 to 2 explicitly, each with a System.ComponentModel Description
 * holding its display text.
 */
namespace Talledex.UAU.Geral.AppServices.Enumeradores
{
    public enum EnumTipoIntegracaoHCM
    {
        [System.ComponentModel.Description("Pessoas")]
        PESSOAS = 0,
        [System.ComponentModel.Description("Financeiro")]
        FINANCEIRO = 1,
        [System.ComponentModel.Description("Contábil")]
        CONTABIL = 2
    }

}

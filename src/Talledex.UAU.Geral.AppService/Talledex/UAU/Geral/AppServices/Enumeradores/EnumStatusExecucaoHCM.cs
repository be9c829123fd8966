/*
 * Status values with explicit numbers 0 to 2, so stored integers stay stable if members move;
 * Description gives display text.
 */
namespace Talledex.UAU.Geral.AppServices.Enumeradores
{
    public enum EnumStatusExecucaoHCM
    {
        [System.ComponentModel.Description("Sucesso")]
        SUCESSO = 0,
        [System.ComponentModel.Description("Advertência")]
        ADVERTENCIA = 1,
        [System.ComponentModel.Description("Erro")]
        ERRO = 2
    }
}

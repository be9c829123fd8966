namespace Talledex.UAU.Geral.AppService.Enumeradores
{
    /// <summary>
    /// Status of a pending item's title at the HCM (StatusTituloHCM_pfh), as stored.
    /// </summary>
    public enum EnumStatusConfirmacaoTituloHCM
    {
        PENDENTE,
        CONFIRMADO
    }
}

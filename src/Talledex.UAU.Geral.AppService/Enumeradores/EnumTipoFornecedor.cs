namespace Talledex.UAU.Geral.AppService.Enumeradores
{
    /// <summary>
    /// Supplier of a payment process (TipoFornecedor_iph), as stored.
    /// </summary>
    public enum EnumTipoFornecedor
    {
        EMPREGADO_TERCEIRO_DEPENDENTE,
        FORNECEDOR_PREFIXADO,
        FORNECEDOR_HCM
    }
}

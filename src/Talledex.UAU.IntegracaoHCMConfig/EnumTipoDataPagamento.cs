namespace Talledex.UAU.IntegracaoHCMConfig
{
    /// <summary>
    /// Stored as int values 0 to 5; changing a value breaks data already saved with it.
    /// </summary>
    public enum EnumTipoDataPagamento : int
    {
        /// <summary>
        /// Data de vencimento do título
        /// </summary>
        VENCIMENTO_TITULO = 0,

        PERIODO_AQUISITIVO_FERIAS = 1,

        INICIO_FERIAS = 2,

        DATA_DEMISSAO = 3,

        DATA_ENTRADA = 4,

        DATA_EMISSAO = 5,
    }

}

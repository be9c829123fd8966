namespace Talledex.UAU.Dal.Interfaces.Entity
{
    /// <summary>
    /// Values of the ArquivoVinculado columns.
    /// </summary>
    public static class EnumArquivoVinculado
    {
        /// <summary>
        /// Where a linked file is kept (Origem_arq). The numbers are stored with each file, so
        /// they stay fixed.
        /// </summary>
        public enum TipoOrigem : byte
        {
            OrigemLocal = 1,
            OrigemAWSS3 = 2
        }
    }
}

namespace Talledex.UAU.Recebimentos
{
    /// <summary>
    /// Constantes dos recebimentos.
    /// </summary>
    public static class ConstantesContexto
    {
        /// <summary>
        /// Motivo da exclusão de uma parcela da venda de carteira (TipoExclusao_vcr). As consultas
        /// da renegociação leem o valor 2.
        /// </summary>
        public enum TipoExclusaoRecebimentoVendaCarteira : byte
        {
            EXCLUSAO_CESSAO_DE_DIREITO = 1,
            EXCLUSAO_NEGOCIACAO_CONTRATO = 2
        }
    }
}

namespace Talledex.UAU.Cobranca.Services.Interfaces
{
    /// <summary>
    /// Interface de validações no histórico de venda.
    /// </summary>
    public interface IHistoricoVendaValidation
    {
        #region Métodos

        /// <summary>
        /// Valida se ouve alguma alteração no histórico de venda nas datas e campos informados.
        /// </summary>
        /// <param name="empresa">código da empresa.</param>
        /// <param name="obra">código da obra</param>
        /// <param name="numeroVenda">Número da venda</param>
        /// <param name="tipoValidacao">Tipo da ação realizada: 1 - Alteração de Vencimento parcela, 2 - Alteração de Valor da parcela, 3 - Alteração do tipo de parcela, 4 - Cancelamento da parcela</param>
        /// <param name="isBoleto">Indica se o recebimento é boleto</param>
        /// <param name="tipoParcela">Código do tipo da parcela</param>
        /// <param name="parcela">Número da parcela</param>
        /// <param name="parcelaGeral">Número da parcela geral</param>
        /// <returns>Retorna se precisa alterar ou cancelar a cobrança emitida.</returns>
        bool ValidarHistoricoVenda(int empresa, string obra, int numeroVenda, int tipoValidacao, bool isBoleto, string tipoParcela, int parcela, int parcelaGeral);
        #endregion
    }
}

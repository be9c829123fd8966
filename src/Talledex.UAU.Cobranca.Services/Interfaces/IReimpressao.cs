namespace Talledex.UAU.Cobranca.Services.Interfaces
{
    /// <summary>
    /// Representa o objeto de parametros de reimpressão de boleto.
    /// </summary>
    public interface IReimpressao
    {
        #region Propriedade
        /// <summary>
        /// Indica um TXID (Id de transação). Cada solicitação de cobrança PIX a ser enviada para o BANCO emissor e pagador,
        /// que representa uma transição - Venda, Parcela, Taxa.
        /// </summary>
        string Txid { get; set; }

        /// <summary>
        /// Indica o relatorio PDF que será impresso a ser encaminhado para o cliente do banco.
        /// </summary>
        string RelatorioPDF { get; set; }

        /// <summary>
        /// Indica o QrCode que será gerado a ser enviado para o banco.
        /// </summary>
        string QRCode { get; set; }

        /// <summary>
        /// Representa o pixCopiaCola (email e outros).
        /// </summary>
        string PixCopiaECola { get; set; }
        #endregion
    }
}

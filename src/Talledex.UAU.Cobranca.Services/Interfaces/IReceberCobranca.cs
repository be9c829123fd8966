using Talledex.UAU.Repositorio;
using System;
using Talledex.UAU.Dal.Interfaces.Dto;
using System.Collections.Generic;
using Talledex.UAU.Cobranca.Services.Interfaces.IntermediarioDigital;

namespace Talledex.UAU.Cobranca.Services.Interfaces
{
    /// <summary>
    /// Interface do serviçodo de recebimento da cobrança para controller da api do bradesco.
    /// </summary>
    public interface IReceberCobranca: IDisposable
    {
        #region Métodos

        /// <summary>
        /// Realiza recebimento dos títulos notificados pelo webhook do Pix.
        /// </summary>
        /// <param name="transacao">Informações da transação notificada no webhook.</param>
        /// <param name="parcelas">Informações das parcelas da venda se infomado na transação.</param>
        /// <param name="parcelasProposta">Informações das parcelas da proposta se infomado na transação.</param>
        /// <returns>Retorna o resultado do processamento.</returns>
        IResultado RealizarRecebimentoDaCobranca(PixTransacaoCobInfo transacao, IEnumerable < PixTransacaoCobParcelasInfo> parcelas = null, IEnumerable<PixTransacaoCobParcelasPropostaInfo> parcelasProposta = null);

        /// <summary>
        /// Receives a slip paid through the digital intermediary. Sale instalments or proposal
        /// instalments may be passed, and both default to null when the transaction carries none.
        /// </summary>
        IResultadoIntermediarioDto RealizarRecebimentoBoletoIntermediario(BoletoInfo boleto, IRecebimentoCobIntermediario dados, IntermediarioDigitalCobInfo intermediarioDigital, IConfigRetornoCobrancaDto configRetornoCobranca, 
            IEnumerable<RecebAutoInfo> parcelas = null, IEnumerable<PropostaRecebAutoInfo> parcelasProposta = null);
        #endregion
    }
}

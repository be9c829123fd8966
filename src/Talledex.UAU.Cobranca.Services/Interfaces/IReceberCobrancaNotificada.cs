using Talledex.UAU.Cobranca.Services.Interfaces.Itau;
using System;

namespace Talledex.UAU.Cobranca.Services.Interfaces
{
    /// <summary>
    /// Interface do serviçodo de recebimento da cobrança para controller da api do bradesco.
    /// </summary>
    public interface IReceberCobrancaNotificada : IDisposable
    {
        #region Métodos

        /// <summary>
        /// Realiza recebimento do título notuficado pelo webhook do Pix.
        /// </summary>
        /// <param name="pixNotificacao">Informações notificada no webhook.</param>
        /// <returns>Retorna o resultado do processamento.</returns>
        IResultado RealizarRecebimentoCobrancaNotificadaWebHook(IPixNotificacaoRecebimentoItau pixNotificacao);
        #endregion
    }
}

using System;

namespace Talledex.UAU.Cobranca.Services.Interfaces.Itau
{
    /// <summary>
    /// Interface do campo do objeto Json da consulta do webhook.
    /// </summary>
    public interface IPixNotificacaoRecebimentoItau : IDisposable
    {
        /// <summary>
        /// Codigo da instituição beneficiária.
        /// </summary>
        string entToEndId { get; set; }

        /// <summary>
        ///  Código de barras do Pix.
        /// </summary>
        string txtId { get; set; }

        /// <summary>
        /// Valor da transação Pix.
        /// </summary>
        string valor { get; set; }

        /// <summary>
        /// Data de confirmação da transação Pix.
        /// </summary>
        DateTime horario { get; set; }

        /// <summary>
        /// Informações adicionais do pagador.
        /// </summary>
        string infoPagador { get; set; }

        /// <summary>
        /// Objeto do pagador.
        /// </summary>
        IPixNotificacaoPagadorItau pagador { get; set; }

        /// <summary>
        /// Objeto da devolução.
        /// </summary>
        PixNotificacaoDevolucaoItau devolucoes { get; set; }
    }
}

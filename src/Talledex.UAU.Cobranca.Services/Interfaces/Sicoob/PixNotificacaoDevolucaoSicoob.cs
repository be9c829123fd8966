using System;

namespace Talledex.UAU.Cobranca.Services.Interfaces.Sicoob
{
    /// <summary>
    /// Interface do campo do objeto Json da consulta do webhook.
    /// </summary>
    public interface PixNotificacaoDevolucaoSicoob : IDisposable
    {
        /// <summary>
        /// Id da devolução.
        /// </summary>
        string id { get; set; }

        /// <summary>
        /// Id da transação pix.
        /// </summary>
        string rtrId { get; set; }

        /// <summary>
        /// Valor do pix retornado.
        /// </summary>
        string valor { get; set; }

        /// <summary>
        /// Data da devolução do pix.
        /// </summary>
        IPixNotificacaoHorarioSicoob horario { get; set; }

        /// <summary>
        /// status da devolução do pix.
        /// </summary>
        string status { get; set; }
    }
}

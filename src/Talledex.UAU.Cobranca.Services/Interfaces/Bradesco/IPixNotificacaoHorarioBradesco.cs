using System;

namespace Talledex.UAU.Cobranca.Services.Interfaces.Bradesco
{
    /// <summary>
    /// Interface do campo do objeto Json da consulta do webhook.
    /// </summary>
    public interface IPixNotificacaoHorarioBradesco : IDisposable
    {
        /// <summary>
        /// Horario em Json.
        /// </summary>
        DateTime solicitacao { get; set; }
    }
}

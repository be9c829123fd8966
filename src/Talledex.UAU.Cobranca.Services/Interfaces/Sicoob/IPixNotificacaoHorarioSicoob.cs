using System;

namespace Talledex.UAU.Cobranca.Services.Interfaces.Sicoob
{
    /// <summary>
    /// Interface do campo do objeto Json da consulta do webhook.
    /// </summary>
    public interface IPixNotificacaoHorarioSicoob : IDisposable
    {
        /// <summary>
        /// Horario em Json.
        /// </summary>
        DateTime solicitacao { get; set; }
    }
}

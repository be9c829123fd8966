using System;

namespace Talledex.UAU.Cobranca.Services.Interfaces.Itau
{
    /// <summary>
    /// Interface do campo do objeto Json da consulta do webhook.
    /// </summary>
    public interface IPixNotificacaoHorarioItau : IDisposable
    {
        /// <summary>
        /// Horario em Json.
        /// </summary>
        DateTime solicitacao { get; set; }
    }
}

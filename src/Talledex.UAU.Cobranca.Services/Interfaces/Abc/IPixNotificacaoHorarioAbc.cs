using System;

namespace Talledex.UAU.Cobranca.Services.Interfaces.Abc
{
    /// <summary>
    /// Interface do campo do objeto Json da consulta do webhook.
    /// </summary>
    public interface IPixNotificacaoHorarioAbc : IDisposable
	{
        /// <summary>
        /// Horario em Json.
        /// </summary>
        DateTime solicitacao { get; set; }

    }
}

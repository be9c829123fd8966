using System;

namespace Talledex.UAU.Cobranca.Services.Interfaces.Itau
{
    /// <summary>
    /// Interface do campo do objeto Json da consulta do webhook.
    /// </summary>
    public interface IPixNotificacaoPagadorItau : IDisposable
    {
        /// <summary>
        /// Cpf do pagador em Json.
        /// </summary>
        string cpf { get; set; }

        /// <summary>
        /// Cnpj do pagador em Json.
        /// </summary>
        string cnpj { get; set; }

        /// <summary>
        /// Nome do pagador em Json.
        /// </summary>
        string nome { get; set; }
    }
}

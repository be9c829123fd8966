using System;

namespace Talledex.UAU.Cobranca.Services.Interfaces 
{
    /// <summary>
    /// Interface do controller do pix.
    /// </summary>
    internal interface IPixService : IDisposable
    {
        #region Métodos

        /// <summary>
        /// Submete uma solicitação a ser criada uma nova cobrança Pix ao BACEN para ser informado por meio do PSP um código EMV Pix que será recebido como resposta.
        /// </summary>
        /// <returns>Retorna o resultado do processamento.</returns>
        IResultado EnviarCobranca();

        /// <summary>
        /// Consultar a situação de uma determinada cobrança Pix.
        /// </summary>
        /// <returns>Retorna o objeto da cobrança.</returns>
        object ConsultarCobrancaPix();

        /// <summary>
        /// Consultar a situação do registro de webhook Pix de uma determinada chave do DICT do cliente.
        /// </summary>
        /// <returns>Retorna o resultado do processamento.</returns>
        IResultado ConsultarWebHook();

        /// <summary>
        /// Invalida a configuração de webhook para uma chave de pix do destinatarário caso exista.
        /// </summary>
        /// <returns>Retorna o resultado do processamento.</returns>
        IResultado ExcluirWebHok();

        /// <summary>
        /// Realizar a configuração de webhook para uma chave de pix do destinatarário, onde serão enviadas notificações para o endpoint informado. 
        /// </summary>
        /// <returns>Retorna o resultado do processamento.</returns>
        IResultado IncluirWebHok();

        /// <summary>
        /// Serializa os dados da cobrança
        /// </summary>
        /// <returns>Retorna uma string em formato Json.</returns>
        string SerializarCobranca();

        /// <summary>
        /// Retorna a Url do Serviço da Api.
        /// </summary>
        /// <returns>Retorna a Url para chamada da api.</returns>
        string Url();
        #endregion
    }
}

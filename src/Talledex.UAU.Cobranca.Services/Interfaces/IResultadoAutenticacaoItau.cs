using System;
using System.Text;

namespace Talledex.UAU.Cobranca.Services.Interfaces
{
    /// <summary>
    /// Interface do resultado da autenticação.
    /// </summary>
    public interface IResultadoAutenticacaoItau : IDisposable
    {
        #region Propriedade

        /// <summary>
        /// Identifica se não ocorreu nenhum erro no processamento.
        /// </summary>
        bool Sucesso { get; set; }

        /// <summary>
        /// Status de retorno HTTP.
        /// </summary>
        int Status { get; set; }

        /// <summary>
        /// Status do retorno do banco, caso haja.
        /// </summary>
        string StatusRetBanco { get; set; }

        /// <summary>
        /// Mensagens de informações gerais.
        /// </summary>
        StringBuilder Mensagens { get; set; }

        /// <summary>
        /// Caso ocorra algum erro o resultado indentifica no processamento.
        /// </summary>
        StringBuilder NotificacaoDeErros { get; set; }

        /// <summary>
        /// Token da autenticação.
        /// </summary>
        string access_token { get; set; }

        /// <summary>
        /// Tempo em segundos
        /// </summary>
        int expires_in { get; set; }

        /// <summary>
        /// Tipo de Autenticação.
        /// </summary>
        string token_type { get; set; }

        /// <summary>
        /// Atualização do token.
        /// </summary>
        string refresh_token { get; set; }

        /// <summary>
        /// Domínio
        /// </summary>
        string scope { get; set; }

        /// <summary>
        /// Indica se o token está ativo.
        /// </summary>
        string active { get; set; }

        /// <summary>
        /// Data da hora da autenticação.
        /// </summary>
        DateTime DataHoraAutenticacao { get; set; }
        #endregion
    }
}

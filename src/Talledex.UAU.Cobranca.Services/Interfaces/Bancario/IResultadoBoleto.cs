using System.Text;

namespace Talledex.UAU.Cobranca.Services.Interfaces.Bancario
{
    /// <summary>
    /// Interface do resultado do processamento do boleto.
    /// </summary>
    public interface IResultadoBoleto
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
        /// Mensagens de informações gerais.
        /// </summary>
        StringBuilder Mensagens { get; set; }

        /// <summary>
        /// Notificações de erros do processamento.
        /// </summary>
        StringBuilder NotificacoesDeErros { get; set; }

        /// <summary>
        /// Status do retorno do banco, caso haja.
        /// </summary>
        string StatusRetBanco { get; set; }

        #endregion
    }
}

using System;
using System.Text;

namespace Talledex.UAU.Cobranca.Services.Interfaces
{
    /// <summary>
    /// Interface do resultado do recebimento da programação.
    /// </summary>
    public interface IResultado : IDisposable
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
        /// Caso a api retorne um NSU ou Código no corpo da resposta, será atríbuido nessa proprieade.
        /// </summary>
        int Codigo { get; set; }

        /// <summary>
        /// Atribui o código do grupo de parcelas da transação Pix.
        /// </summary>
        int GrupoParcela { get; set; }

        /// <summary>
        /// Atribui o código do Pix.
        /// </summary>
        string TxId { get; set; }

        /// <summary>
        /// Mensagens de informações gerais.
        /// </summary>
        StringBuilder Mensagens { get; set; }

        /// <summary>
        /// Símbolo de pagamento do pix.
        /// </summary>
        string pixLink { get; set; }

        /// <summary>
        /// Símbolo de pagamento do pix.
        /// </summary>
        string emv { get; set; }

        /// <summary>
        /// Atribui o código da imagem do QrCode para validação da venda.
        /// </summary>
        string imagemBase64 { get; set; }

        /// <summary>
        /// Caso ocorra algum erro o resultado indentifica no processamento.
        /// </summary>
        StringBuilder NotificacaoDeErros { get; set; }
        #endregion
    }
}

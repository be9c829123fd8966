using System;
using System.Text;

namespace Talledex.UAU.Cobranca.Services.Interfaces
{
    /// <summary>
    /// Interface do resultado do processamento do boleto digital.
    /// </summary>
    public interface IResultadoBoletoDigital : IDisposable
    {
        #region Propriedade

        /// <summary>
        /// Identifica se não ocorreu nenhum erro no processamento.
        /// </summary>
        bool Sucesso { get; set; }

        /// <summary>
        /// Mensagens de informações gerais.
        /// </summary>
        StringBuilder Mensagens { get; set; }

        /// <summary>
        /// Caso ocorra algum erro o resultado indentifica no processamento.
        /// </summary>
        StringBuilder NotificacaoDeErros { get; set; }

        /// <summary>
        /// Status do boleto digital
        /// </summary>
        int StatusCode { get; set; }

        /// <summary>
        /// ID do boleto gerado. 7 digitos + D.V. Módulo 11.
        /// </summary>
        string nossonumero { get; set; }

        /// <summary>
        /// ID único do título na API.
        /// </summary>
        int id_unico { get; set; }

        /// <summary>
        /// ID hash do título.
        /// </summary>
        string id_hash { get; set; }

        /// <summary>
        /// Digitável - Ser for um título de cobrança sem registro, traz somente para nosso controle.
        /// </summary>
        string linhaDigitavel { get; set; }

        /// <summary>
        /// Campo com o código de barras.
        /// </summary>
        string codigo_de_barras { get; set; }

        /// <summary>
        /// Data da criação do cadastro do título na API.
        /// </summary>
        string criado_em { get; set; }

        /// <summary>
        /// Data da última alteração no cadastro do título na API.
        /// </summary>
        DateTime atualizado_em { get; set; }

        /// <summary>
        /// Número da agencia (4 digitos).
        /// </summary>
        string agencia { get; set; }

        /// <summary>
        /// Número da conta (10 digitos).
        /// </summary>
        string conta { get; set; }

        /// <summary>
        /// Dígito da conta (1 dígito).
        /// </summary>
        string digito_da_conta { get; set; }

        /// <summary>
        /// Número da carteira (3 digitos).
        /// </summary>
        string codigo_da_carteira { get; set; }

        /// <summary>
        /// Número da carteira (3 digitos).
        /// </summary>
        string numero_da_carteira { get; set; }

        /// <summary>
        /// Data de vencimento (formato Ymd)
        /// </summary>
        string data_de_vencimento { get; set; }

        /// <summary>
        /// Valor do título
        /// </summary>
        double valor_cobrado { get; set; }

        /// <summary>
        /// Campo Livre da carteira (25 posições).
        /// </summary>
        string campo_livre { get; set; }

        /// <summary>
        /// Retorno da resposta da API.
        /// </summary>
        string msg { get; set; }

        /// <summary>
        /// Id da Baixa do Título na API.
        /// </summary>
        int id_baixa { get; set; }

        /// <summary>
        /// Status do título na API.
        /// </summary>
        string status { get; set; }
        /// <summary>
        /// ID da consulta boleto digital pix
        /// </summary>
        string slipID_consulta { get; set; }

        /// <summary>
        /// Informações do Pix para retorno da consulta Boleto Digital Pix
        /// </summary>
        IDTOPixInfo pixInfo { get; set; }

        /// <summary>
        /// Número para controle de registros da consulta.
        /// </summary>
        string codigoNSU { get; set; }

        #endregion
    }
}

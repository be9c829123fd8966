using System;
using Talledex.UAU.Cobranca.Services.Modelos;

namespace Talledex.UAU.Cobranca.Services.Interfaces
{
    //Foi criado esse objeto como parametros para nao termos que passar cada um dos parametros para criar as 
    //classes de servicose e seus metodos
    public interface IDTOChaveParcela
    {
        /// <summary>
        /// Codigo da Empresa
        /// </summary>
        int Empresa { get; set; }

        /// <summary>
        /// Numero da Obra
        /// </summary>
        String Obra { get; set; }

        /// <summary>
        /// Numero da Venda
        /// </summary>
        int NumeroVenda { get; set; }

        /// <summary>
        /// Numero da Parcela
        /// </summary>
        int NumeroParcela { get; set; }


        /// <summary>
        /// Numero da Parcela Geral
        /// </summary>
        int NumeroParcelaGeral { get; set; }

        /// <summary>
        /// Tipo da Parcela
        /// </summary>
        string TipoParcela { get; set; }
    }

    /// <summary>
    /// Query parameters shared by the Pix operations. Only the region relevant to the call is read.
    /// </summary>
    public interface IDTOConsulta
    {
        /// <summary>
        /// Identificador do codigo do Banco
        /// </summary>
        int CodigoBanco { get; set; }

        /// <summary>
        /// Identificador do codigo da Empresa
        /// </summary>
        int CodigoEmpresa { get; set; }

        /// <summary>
        /// Identificador do codigo do padrao de cobranca
        /// </summary>
        int CodigoPadraoCobranca { get; set; }





        #region Cob

        /// <summary>
        /// Identificador úniço da cobrança
        /// </summary>
        string TxId { get; set; }     //Cob

        #endregion

        #region CobsPeriodo
        /// <summary>
        /// Início do período das cobranças que se deseja consultar. 
        /// Será considerado pelo servidor o time-zone presente nesse timestamp para fins de definição da fronteira do período.
        /// </summary>
        DateTime Inicio { get; set; }

        /// <summary>
        /// Fim do período das cobranças que se deseja consultar. 
        /// Será considerado pelo servidor o time-zone presente nesse timestamp para fins de definição da fronteira do período.
        /// </summary>
        DateTime Termino { get; set; }

        /// <summary>
        /// Tipo de consulta que será realizado CobsPeriodo [ 1 - CONCLUIDA, 2 - PENDENTE ]
        /// </summary>
        int TipoConsulta { get; set; }


        #endregion

        #region Chave2

        /// <summary>
        /// Chave da transacao Pix
        /// </summary>
        string chave { get; set; }

        #endregion

        #region Webhook

        /// <summary>
        /// Status and webHookUrl are the parameters for the webhook registration and removal calls.
        /// </summary>
        string Status { get; set; }

        string webHookUrl { get; set; }

        #endregion


        /// <summary>
        /// Objeto para informar de onde esta vindo a chamada
        /// </summary>
        EnLocalOrigemProcessamento LocalOrigemProcessamento { get; set; }
    }
}

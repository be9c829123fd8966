using System;
using System.Collections.Generic;

namespace Talledex.UAU.Cobranca.Services.Interfaces
{
    /// <summary>
    /// Interface do DTO de PIX.
    /// </summary>
    public interface IDTOPixGenerico : IDisposable
    {
        #region Propriedades
        /// <summary>
        /// Código da empresa.
        /// </summary>
        int CodigoEmpresa { get; set; }
        /// <summary>
        /// Código do banco.
        /// </summary>
        int CodigoBanco { get; set; }
        /// <summary>
        /// Código do padrão de cobrança.
        /// </summary>
        int CodigoPadraoCobranca { get; set; }
        /// <summary>
        /// Código do cliente.
        /// </summary>
        int CodigoCliente { get; set; }
        /// <summary>
        /// Grupo de parcelas.
        /// </summary>
        int GrupoParcela { get; set; }
        /// <summary>
        /// Código da obra.
        /// </summary>
        string CodigoObra { get; set; }
        /// <summary>
        /// Data do cálculo.
        /// </summary>
        DateTime DataCalculo { get; set; }

        /// <summary>
        /// Infomações do Calendario.
        /// </summary>
        ICalendario Calendario { get; set; }

        /// <summary>
        /// Informações do Devedor.
        /// </summary>
        IDevedor Devedor { get; set; }

        /// <summary>
        ///  Informações do Valor.
        /// </summary>
        IValor Valor { get; set; }

        /// <summary>
        /// Informações adiconais.
        /// </summary>
        List<IInfoAdicional> InfoAdicional { get; set; }

        /// <summary>
        /// Informações da cobrança.
        /// </summary>
        IInfoCobranca InfoCobranca { get; set; }

        /// <summary>
        /// Solicitação do pagador.
        /// </summary>
        string SolicitacaoPagador { get; set; }

        /// <summary>
        /// Indica o tipo do contrato de cobrança do cliente para o banco.
        /// </summary>
        byte TipoContrato { get; set; } 

        #endregion
    }
}

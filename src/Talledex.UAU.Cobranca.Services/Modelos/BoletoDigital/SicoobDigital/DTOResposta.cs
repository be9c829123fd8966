using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.SicoobDigital.ObjetoDeValor;
using System.ComponentModel.DataAnnotations;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.SicoobDigital
{
    /// <summary>
    /// Same name as the Santander type. Namespace qualification is needed when both are in scope.
    /// </summary>
    public class DTORetornoMovimentacao
    {
        /// <summary>
        /// Mensagem
        /// </summary>
        [Display(Name = "Mensagem")]
        public string mensagem { get; set; }

        /// <summary>
        /// Código da solicitação
        /// </summary>
        [Display(Name = "Código da Solicitação")]
        public string codigoSolicitacao { get; set; }
    }

    /// <summary>
    /// Envelope under the "resultado" key.
    /// </summary>
    public class DTORetornoMovimentacaoResultado
    {
        /// <summary>
        /// Objeto onde os dados estão contidos
        /// </summary>
        public DTORetornoMovimentacao resultado { get; set; }
    }
}

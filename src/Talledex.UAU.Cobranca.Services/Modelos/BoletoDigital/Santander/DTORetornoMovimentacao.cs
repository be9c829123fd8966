using System.ComponentModel.DataAnnotations;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander
{
    /// <summary>
    /// Also defined in the SicoobDigital namespace under the same name. Qualify it when both
    /// namespaces are imported.
    /// </summary>
    public class DTORetornoMovimentacao
    {

        /// <summary>
        /// Retorno de sucesso da requisição caso positivo retorna 'Sua requisição foi recebida e será processada.'
        /// </summary>
        [Display(Name = "Mensagem")]
        public string mensagem { get; set; }

        /// <summary>
        /// Código da solicitação
        /// </summary>
        [Display(Name = "Código da Solicitação")]
        public string codigoSolicitacao { get; set; }
    }
}

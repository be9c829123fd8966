using UAU.Pagamentos.Interfaces;

namespace Talledex.UAU.Geral.AppService.GerAcrescAutProUAU
{
    /// <summary>
    /// DTO for the accounting category; the int fields hold the values converted by ConsultarCap.
    /// </summary>
    public class DtoCap : IDtoCap
    {
        /// <summary>
        /// Obtém ou define o código CGER.
        /// </summary>
        /// <value>Código CGER.</value>
        public string Codigo_cger { get; set; }

        /// <summary>
        /// Obtém ou define descrição CGER.
        /// </summary>
        /// <value>Descrição CGER.</value>
        public string Desc_cger { get; set; }

        /// <summary>
        /// Obtém ou define o tipo CAP CGER.
        /// </summary>
        /// <value>Tipo cap CGER.</value>
        public int TipoCap_Cger { get; set; }

        /// <summary>
        /// Obtém ou define o status CGER.
        /// </summary>
        /// <value>Status CGER.</value>
        public int AtInat_cger { get; set; }

        /// <summary>
        /// Obtém ou define atributo indicando se possui anexos CAP.
        /// </summary>
        /// <value>Anexos CGER.</value>
        public int Anexos_Cger { get; set; }
    }
}

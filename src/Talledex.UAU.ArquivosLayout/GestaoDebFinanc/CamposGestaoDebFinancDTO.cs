/*
 * One mapping from a system field to a file column, as stored in a configuration's JSON value;
 * Error is never written by the service.
 */
using Talledex.UAU.ArquivosLayout.Interfaces;

namespace Talledex.UAU.ArquivosLayout.GestaoDebFinanc
{
    public class CamposGestaoDebFinancDTO : ICamposGestaoDebFinancDTO
    {
        public string CampoUau { get; set; }

        public string CampoArquivo { get; set; }

        public string Posicao { get; set; }

        public string Controle { get; set; }

        public string Error { get; set; }

        public CamposGestaoDebFinancDTO()
        {

        }

        /// <summary>
        /// Used by the fixed field catalogue; Posicao, Controle and Error stay null.
        /// </summary>
        public CamposGestaoDebFinancDTO(string campoUAU, string campoArquivo)
        {
            this.CampoUau = campoUAU;
            this.CampoArquivo = campoArquivo;
        }
    }
}

/*
 * Outgoing per-boleto entry; the date and amount are strings, so their text format is whatever the
 * caller writes and it goes out unchanged.
 */
using Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus
{
   public class DTODadosIndividuaisBoletoTrinus : IDTODadosIndividuaisBoletoTrinus
    {
        public string data_vencimento { get; set; }

        public string valor_titulo { get; set; }

        public string texto_uso_beneficiario { get; set; }

        public string texto_seu_numero { get; set; }
    }
}

/*
 * A single code string, sent under recebimento_divergente in the outgoing boleto payload.
 */
using Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus
{
    public class DTORecebimentoDivergenteTrinus : IDTORecebimentoDivergenteTrinus
    {
        public string codigo_tipo_autorizacao { get; set; }
    }
}

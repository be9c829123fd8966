/*
 * Collection instruction in the outgoing payload; the day count and business-day flag default to
 * zero and false when not set.
 */
using Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus
{
    public class DTOInstrucaoCobrancaTrinus : IDTOInstrucaoCobrancaTrinus
    {
        public string codigo_instrucao_cobranca { get; set; }
        public int quantidade_dias_apos_vencimento { get; set; }
        public bool dia_util { get; set; }
    }
}

/*
 * Asynchronous Trinus emission reply, carrying only the numeric id of the financial batch.
 */
using Newtonsoft.Json;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus
{
    public class RespostaTrinusEmissaoCobrancaAssincrono
    {
        public int FinancialBatchId { get; set; }
    }
}

/*
 * Holds one Trinus collection instruction: a code, a day count after the due date, and a
 * business-day flag.
 */
namespace Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital
{
    public interface IDTOInstrucaoCobrancaTrinus
    {
        string codigo_instrucao_cobranca { get; set; }
        int quantidade_dias_apos_vencimento { get; set; }
        bool dia_util { get; set; }
    }
}

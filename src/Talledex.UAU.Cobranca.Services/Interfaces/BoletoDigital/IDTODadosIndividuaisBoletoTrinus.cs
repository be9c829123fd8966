/*
 * Holds one Trinus installment's due date, value and free texts, all as strings.
 */
namespace Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital
{
    public interface IDTODadosIndividuaisBoletoTrinus
    {
        string data_vencimento { get; set; }
        string valor_titulo { get; set; }
        string texto_uso_beneficiario { get; set; }
        string texto_seu_numero { get; set; }
    }
}

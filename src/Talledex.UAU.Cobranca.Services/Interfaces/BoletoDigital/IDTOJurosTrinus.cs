/*
 * Holds the Trinus interest type and amount as strings and its day count as an int.
 */
namespace Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital
{
    public interface IDTOJurosTrinus
    {
        string codigo_tipo_juros { get; set; }
        string valor_juros { get; set; }
        int quantidade_dias_juros { get; set; }
    }
}

/*
 * Holds the Trinus fine type and amount as strings and its day count as an int.
 */
namespace Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital
{
    public interface IDTOMultaTrinus
    {
        string codigo_tipo_multa { get; set; }
        int quantidade_dias_multa { get; set; }
        string valor_multa { get; set; }
    }
}

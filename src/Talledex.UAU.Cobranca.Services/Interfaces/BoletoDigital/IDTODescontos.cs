/*
 * Holds one Trinus discount date and value, both kept as strings.
 */
namespace Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital
{
    public interface IDTODescontos
    {
        string data_desconto { get; set; }
        string valor_desconto { get; set; }
    }
}

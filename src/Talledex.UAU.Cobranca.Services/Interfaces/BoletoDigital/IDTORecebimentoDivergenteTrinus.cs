/*
 * Holds the Trinus authorization code for divergent receipts as a single string.
 */
namespace Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital
{
    public interface IDTORecebimentoDivergenteTrinus
    {
        string codigo_tipo_autorizacao { get; set; }
    }
}

/*
 * Describes a BTG account as a string number and branch, so any leading zeros are kept.
 */
namespace Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital
{
    public interface IDTOAccountBtg
    {
        string number { get; set; }
        string branch { get; set; }
    }
}

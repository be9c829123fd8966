/*
 * Empty internal class with no members or behaviour.
 */
namespace Talledex.UAU.Cobranca.Services.Dominios.BoletoDigital
{
    internal class BoletoDigitalCob
    {
    }
}

/*
 * Holds a Santander split entry as a code and a value, both strings.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander.ObjetoDeValor
{
    public interface IRateio
    {
        string code { get; set; }
        string value { get; set; }
    }
}

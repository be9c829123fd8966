/*
 * Wraps Trinus boleto data with a process stage and a channel code, both strings.
 */
namespace Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital
{
    public interface IDTOBoletoTrinus
    {
        string etapa_processo_boleto { get; set; }

        string codigo_canal_operacao { get; set; }

        IDTODadoBoletoTrinus dado_boleto { get; set; }
    }
}

/*
 * Write-off date and reason, both kept as raw, unparsed strings.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus
{
    public class Baixa
    {
        public string data_inclusao_alteracao_baixa { get; set; }
        public string motivo_baixa { get; set; }
    }
}

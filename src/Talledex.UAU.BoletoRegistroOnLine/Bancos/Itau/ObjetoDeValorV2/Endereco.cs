/*
 * Holds the payer address fields for JSON mapping, each as text written exactly as assigned.
 */
namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Itau.ObjetoDeValorV2
{
    public class Endereco
    {
        public string nome_logradouro { get; set; }
        public string nome_bairro { get; set; }
        public string nome_cidade { get; set; }
        public string sigla_UF { get; set; }
        public string numero_CEP { get; set; }
    }
}

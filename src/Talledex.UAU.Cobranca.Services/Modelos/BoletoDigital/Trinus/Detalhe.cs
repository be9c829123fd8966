/*
 * This class has no JsonProperty attributes, so Newtonsoft matches keys to these names without
 * regard to case.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus
{
    public class Detalhe
    {
        public string descricao { get; set; }
        public string conteudo_anterior { get; set; }
        public string conteudo_atual { get; set; }
    }
}

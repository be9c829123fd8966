/*
 * A single message string, one object per entry in mensagens_cobranca.
 */
using Newtonsoft.Json;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus
{
    public class MensagensCobranca
    {
        [JsonProperty(PropertyName = "mensagem")]
        public string mensagem { get; set; }
    }
}

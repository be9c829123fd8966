/*
 * Wraps one message text so it serializes as an object with a mensagem field.
 */
using Newtonsoft.Json;
namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Itau.ObjetoDeValorV2
{
    public class Mensagens_cobranca
    {
        public string mensagem { get; set; }
    }
}

/*
 * Pairs a field name with a message and value; all three start null.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Itau.ObjetoDeValor
{
    public class CamposWebHook
    {
        public string campo { get;set;}
        public string mensagem { get; set;}
        public string valor { get; set;  }
        public CamposWebHook()
        {
        }
    }
}

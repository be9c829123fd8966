/*
 * Pairs a field name with a message and a value; the empty constructor leaves all three null.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Bradesco.ObjetoDeValor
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

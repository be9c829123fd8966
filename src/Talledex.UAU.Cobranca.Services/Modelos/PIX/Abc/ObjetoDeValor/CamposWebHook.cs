/*
 * Field name, message and value listed in webhook replies.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Abc.ObjetoDeValor
{
    public class CamposWebHook
    {
        public string campo { get; set; }
        public string mensagem { get; set; }
        public string valor { get; set; }
    }
}

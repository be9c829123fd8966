/*
 * Webhook reply with an int code, a criacao DateTime parsed on read, and a campos list that is
 * null when absent.
 */
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Bradesco.ObjetoDeValor
{
    public class RespostaUrlWebHook
    {
        public int codigo { get; set; }
        public string webhookUrl { get; set; }
        public string chave { get; set; }
        public DateTime criacao { get; set; }
        public string mensagem { get; set; }
        public List<CamposWebHook> campos { get; set; }
    }
}

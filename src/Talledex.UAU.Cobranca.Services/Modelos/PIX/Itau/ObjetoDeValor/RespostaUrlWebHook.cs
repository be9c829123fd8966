/*
 * Combines a webhook URL, a key and a DateTime creation with a numeric codigo, a message and
 * CamposWebHook field entries; campos starts null.
 */
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Itau.ObjetoDeValor
{
    public class RespostaUrlWebHook
    {
        public int codigo { get;set; }
        public string webhookUrl { get; set;  }
        public string chave { get; set;   }
        public DateTime criacao { get; set;   }
        public string mensagem { get;set; }
        public List<CamposWebHook> campos { get; set; }

    }
}

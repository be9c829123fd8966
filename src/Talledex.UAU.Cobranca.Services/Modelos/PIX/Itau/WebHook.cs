/*
 * Carries a key, a creation time as text and a webhook URL; Dispose only suppresses finalization
 * and releases nothing.
 */
using Talledex.UAU.Cobranca.Services.Interfaces;
using System;

namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Itau
{
    public class WebHook : IPix
    {
        public string chave { get; set; }
        public string criacao { get; set;  }

        public string webhookUrl { get; set;  }

        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }
    }
}

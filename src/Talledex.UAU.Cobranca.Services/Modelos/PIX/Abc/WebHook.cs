/*
 * Webhook registration with three strings; criacao stays text here, unlike the DateTime in the
 * reply type, and Dispose only suppresses finalization.
 */
using Talledex.UAU.Cobranca.Services.Interfaces;
using System;

namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Abc
{
    public class WebHook : IPix, IDisposable
    {
        public string chave { get; set; }
        public string criacao { get; set; }
        public string webhookUrl { get; set; }

        #region INSTANCIA DO OBJETO
        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }
        #endregion
    }




}

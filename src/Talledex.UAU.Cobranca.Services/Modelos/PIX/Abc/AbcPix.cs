/*
 * Pix charge body whose constructor prepares empty nested objects and a fresh transaction id, so a
 * new instance's nested sections are never null. Newtonsoft leaves url out of the body.
 */
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Cobranca.Services.Modelos.PIX.ObjetoDeValor;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Abc
{
    public class AbcPix : IPix, IDisposable
    {
        public Calendario calendario { get; set; }
        public Devedor devedor { get; set; }
        public string location { get; set; }
        public Valor valor { get; set; }
        public string chave { get; set; }
        public string solicitacaoPagador { get; set; }
        public string TxId { get; set; }
        public List<InfoAdicional> infoAdicionais { get; set; }
        public int? revisao { get; set; }
        public string status { get; set; }

        #region idIntegracaoBanco
        [JsonIgnore]
        public string url { get; set; }
        #endregion
        public AbcPix()
        {
            this.devedor = new Devedor();
            this.valor = new Valor();
            this.calendario = new Calendario();
            this.infoAdicionais = new List<InfoAdicional>();
            // Format N drops the hyphens before upper-casing, so
            // 3f2504e0-4f89-11d3-9a0c-0305e82c3301 becomes 3F2504E04F8911D39A0C0305E82C3301: 32
            // characters, new for each instance.
            this.TxId = Guid.NewGuid().ToString("N").ToUpper();
        }
        public void Dispose()
        {
            // Only suppresses finalization; the class holds no resources.
            GC.SuppressFinalize(this);
        }
    }
}

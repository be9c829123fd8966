/*
 * Data holder for Pix information: an EMV payload string, a key and a transaction id.
 */
using Talledex.UAU.Cobranca.Services.Interfaces;

namespace Talledex.UAU.Cobranca.Services.Interfaces
{
    public class IDTOPixInfo
    {
        public string emv { get; set; }
        public string key { get; set; }
        public string txId { get; set; }
    }
}

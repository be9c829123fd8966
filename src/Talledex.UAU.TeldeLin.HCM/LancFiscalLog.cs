/*
 * Plain data holder pairing a success flag and message with a timestamp.
 */
using System;

namespace Talledex.UAU.TeldeLin.HCM
{
    public class LancFiscalLog
    {
        public bool Sucesso { get; set; }
        public string Mensagem { get; set; }
        public DateTime DataImportacao { get; set; }
    }
}

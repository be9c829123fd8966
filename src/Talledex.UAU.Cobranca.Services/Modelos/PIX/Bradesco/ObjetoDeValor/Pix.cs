/*
 * One payment: the amount as a string, the time parsed to DateTime, the payer object and the
 * end-to-end id.
 */
using System;

namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Bradesco.ObjetoDeValor
{
    public class Pix
    {
        public string valor { get; set; }
        public DateTime horario { get; set; }
        public Pagador pagador { get; set; }
        public string infoPagador { get; set; }
        public string endToEndId { get; set; }
    }
}

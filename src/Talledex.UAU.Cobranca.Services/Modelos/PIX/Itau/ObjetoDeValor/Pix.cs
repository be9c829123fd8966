/*
 * A payment entry whose valor is a double, where the shared Pix keeps a string; it also holds
 * time, Pagador and text fields.
 */
using System;

namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Itau.ObjetoDeValor
{
    public class Pix
    {
        public double valor { get; set; }
        public DateTime horario { get; set; }
        public Pagador pagador { get; set; }
        public string infoPagador { get; set; }
        public string endToEndId { get; set; }

    }

}

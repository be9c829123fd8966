/*
 * A payment entry with valor as a string, a DateTime horario and two text fields.
 */
using System;

namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.ObjetoDeValor
{
    public class Pix
    {
        public string valor { get;set; }
        public DateTime horario { get; set; }
        public string infoPagador { get; set; }
        public string endToEndId { get; set; }
    }

}

/*
 * Carries an integer expiry and a due date for a charge through ICalendario.
 */
using Talledex.UAU.Cobranca.Services.Interfaces;
using System;

namespace Talledex.UAU.Cobrancas.Services.Modelos
{
    public class DTOCalendario : ICalendario
    {
        public int Expiracao { get; set; }

        public DateTime DataVencimento { get; set; }
    }
}
